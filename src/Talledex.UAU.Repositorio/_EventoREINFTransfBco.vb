' Maps the EventoREINFTransfBco table to a row-set entity built on SqlClientEntity. Typed and
' string properties read and write the seven columns of the current row, and the load, insert,
' update and delete commands are built as ADO text commands with positional parameters. The
' info-object methods (AddNew, Insert, Alter, Delete, GetInfoData) validate an
' EventoREINFTransfBcoInfo and move its values between that object, the loaded rows and the base
' class's persistence calls. The nested Where, Aggregate and Join clause classes turn property
' accesses into parameters registered on the entity's Query object, and cache the first one per
' column until reset. Num_evtrtb is both the single key column and the identity column, so it is
' left out of the INSERT column list and comes back through an output parameter.
Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Every SQL string built below takes its table name from QuerySource, set in the constructor, so a
''' derived class that changes QuerySource changes all of them.
''' </summary>
Public MustInherit Class _EventoREINFTransfBco
	Inherits SqlClientEntity

#Region "Where Clause"
	''' <summary>
	''' Holds one Field slot per column; each typed property passes its slot to GetField together
	''' with the column name.
	''' </summary>
	Private fields As New MyFields
	''' <summary>
	''' These three stay Nothing until the Where, Aggregate or Joins property is first read, and are
	''' then created once and reused.
	''' </summary>
	Private _whereClause As WhereClause = Nothing 
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins as JoinsProxy = Nothing
	
	Public Sub New() 
		Me.QuerySource = "EventoREINFTransfBco"
		
	End Sub 		
	
	''' <summary>
	''' Only defers to the base; the overload taking an info object further down also fills the new
	''' row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	Public Function LoadAll() As Boolean

		' LoadFromSql receives Nothing for the parameter list because this SELECT has no
		' placeholders.
		Dim listaParametros As ListDictionary = Nothing
		
		Return MyBase.LoadFromSql("SELECT * FROM " + me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)
				
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Num_evtrtb As Integer) As Boolean

		Dim listaParametros As ListDictionary = new ListDictionary
		Dim clausulaWhere as String = ""
		
		listaParametros.Add(Parameters.Num_evtrtb, Num_evtrtb)
		 
		' Builds declaration text from listaParametros, so it must run after the key value has
		' been added to the list.
		dim parameters2 as String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
		' clausulaWhere is still empty here, so this text ends at "WHERE "; the key condition is
		' fetched next and appended in the LoadFromSql call.
		parameters2 = parameters2 & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & clausulaWhere
		clausulaWhere = Me.GetWherePrimaryKey
		
		' The final text is the parameter declarations, then SELECT * FROM [EventoREINFTransfBco]
		' WHERE, then the GetWherePrimaryKey condition, with the Num_evtrtb value supplied through
		' listaParametros.
		Return MyBase.LoadFromSql( parameters2 + clausulaWhere , listaParametros, CommandTypeEnum.adCmdText)

	End Function

	Private sd As EventoREINFTransfBcoColumnNames
	''' <summary>
	''' Creates the column-name object on the first call and returns that same instance on later
	''' calls.
	''' </summary>
	Public Function ColumnNamesCOM() As EventoREINFTransfBcoColumnNames
		If sd Is Nothing Then
			sd =  New EventoREINFTransfBcoColumnNames() 
		End If
		Return sd
	End Function

	''' <summary>
	''' Typed accessors act on whichever row the cursor is on, so their values change after a load,
	''' Item or FindByPrimaryKey moves the cursor.
	''' </summary>
	Public Overridable Property Num_evtrtb() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_evtrtb, "Num_evtrtb"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_evtrtb, "Num_evtrtb"), Value)
		End Set
	End Property

	Public Overridable Property NumEvento_evtrtb() As Long
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.NumEvento_evtrtb, "NumEvento_evtrtb"))
		End Get
		Set(ByVal Value As Long)
			MyBase.SetLong(MyBase.GetField(fields.NumEvento_evtrtb, "NumEvento_evtrtb"), Value)
		End Set
	End Property

	Public Overridable Property EmpresaTb_evtrtb() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaTb_evtrtb, "EmpresaTb_evtrtb"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.EmpresaTb_evtrtb, "EmpresaTb_evtrtb"), Value)
		End Set
	End Property

	Public Overridable Property NumDocTb_evtrtb() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NumDocTb_evtrtb, "NumDocTb_evtrtb"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.NumDocTb_evtrtb, "NumDocTb_evtrtb"), Value)
		End Set
	End Property

	Public Overridable Property DataTb_evtrtb() As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataTb_evtrtb, "DataTb_evtrtb"))
		End Get
		Set(ByVal Value As Date)
			MyBase.SetDateTime(MyBase.GetField(fields.DataTb_evtrtb, "DataTb_evtrtb"), Value)
		End Set
	End Property

	Public Overridable Property BcoDebTb_evtrtb() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.BcoDebTb_evtrtb, "BcoDebTb_evtrtb"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.BcoDebTb_evtrtb, "BcoDebTb_evtrtb"), Value)
		End Set
	End Property

	Public Overridable Property ContaDebTb_evtrtb() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ContaDebTb_evtrtb, "ContaDebTb_evtrtb"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ContaDebTb_evtrtb, "ContaDebTb_evtrtb"), Value)
		End Set
	End Property


	''' <summary>
	''' String forms of the columns: a NULL column reads as String.Empty, and assigning String.Empty
	''' stores NULL. Any other string goes through the base Set...AsString helper and the typed
	''' property, so setting s_Num_evtrtb to "" marks Num_evtrtb NULL and reading it back gives "".
	''' </summary>
	Public Overridable Property s_Num_evtrtb() As String
		Get
			If Me.IsColumnNull("Num_evtrtb") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_evtrtb, "Num_evtrtb"))
			End If
		End Get
		Set(ByVal Value As String)
			' In Visual Basic, String.Empty = Nothing is True, so assigning Nothing also sets the
			' column to NULL.
			If String.Empty = value Then
				Me.SetColumnNull("Num_evtrtb")
			Else
				Me.Num_evtrtb = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property	
	Public Overridable Property s_NumEvento_evtrtb() As String
		Get
			If Me.IsColumnNull("NumEvento_evtrtb") Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.NumEvento_evtrtb, "NumEvento_evtrtb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumEvento_evtrtb")
			Else
				Me.NumEvento_evtrtb = MyBase.SetLongAsString(Value)
			End If
		End Set
	End Property	
	Public Overridable Property s_EmpresaTb_evtrtb() As String
		Get
			If Me.IsColumnNull("EmpresaTb_evtrtb") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaTb_evtrtb, "EmpresaTb_evtrtb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("EmpresaTb_evtrtb")
			Else
				Me.EmpresaTb_evtrtb = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property	
	Public Overridable Property s_NumDocTb_evtrtb() As String
		Get
			If Me.IsColumnNull("NumDocTb_evtrtb") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.NumDocTb_evtrtb, "NumDocTb_evtrtb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumDocTb_evtrtb")
			Else
				Me.NumDocTb_evtrtb = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property	
	Public Overridable Property s_DataTb_evtrtb() As String
		Get
			If Me.IsColumnNull("DataTb_evtrtb") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataTb_evtrtb, "DataTb_evtrtb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("DataTb_evtrtb")
			Else
				Me.DataTb_evtrtb = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property	
	Public Overridable Property s_BcoDebTb_evtrtb() As String
		Get
			If Me.IsColumnNull("BcoDebTb_evtrtb") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.BcoDebTb_evtrtb, "BcoDebTb_evtrtb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("BcoDebTb_evtrtb")
			Else
				Me.BcoDebTb_evtrtb = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property	
	Public Overridable Property s_ContaDebTb_evtrtb() As String
		Get
			If Me.IsColumnNull("ContaDebTb_evtrtb") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ContaDebTb_evtrtb, "ContaDebTb_evtrtb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("ContaDebTb_evtrtb")
			Else
				Me.ContaDebTb_evtrtb = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property	

	''' <summary>
	''' Bound to this entity, so the conditions added through it go to this entity's Query.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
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

	''' <summary>
	''' Builds the INSERT from the parameter list instead of a fixed string, so the column names
	''' always match what CreateParameters appends.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
	
		Dim cmd as Command = new Command
		Dim colNames, colValues as StringBuilder
		colNames = New StringBuilder
		colValues = New StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
		Dim prm as Parameter
		For each prm in cmd.Parameters
			' The identity column is skipped because SQL Server generates it, so it gets neither a
			' column name nor a VALUES placeholder.
			if prm.Name <> Parameters.Num_evtrtb.Name then
				colNames.Append("[")
				colNames.Append(prm.Name.Replace("@", ""))
				colNames.Append("]")
				colNames.Append(",")
				' ADO binds ? placeholders by position, so the placeholders must follow the order
				' of cmd.Parameters.
				colValues.Append("?")
				colValues.Append(",")
			end if
		Next 
		
		Dim novoParametro as Parameter = new Parameter
		' CreateParameters appends Num_evtrtb last, so it lines up with the final ? in the SELECT
		' below and receives the new identity as output.
		cmd.Parameters(Parameters.Num_evtrtb.Name).Direction = ParameterDirectionEnum.adParamOutput
		
		' With the six non-key columns the text becomes INSERT INTO [EventoREINFTransfBco]
		' ([NumEvento_evtrtb],...,[ContaDebTb_evtrtb]) VALUES (?,?,?,?,?,?) SELECT ? =
		' SCOPE_IDENTITY(). ToString(0, Length - 1) drops the trailing comma of each list.
		cmd.CommandText = string.Format( "INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
				" SELECT {3} = SCOPE_IDENTITY() " & _
			 " " , _
			Me.QuerySource, colNames.ToString(0, colNames.Length - 1), colValues.ToString(0, colValues.Length - 1),"?")

		Return cmd
	
	End Function

	''' <summary>
	''' Uses the same parameter list and order as the insert; the base GetSQLUpdate builds the SQL
	''' text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
	
		Dim cmd As Command = new Command
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	
	End Function
	

	''' <summary>
	''' Only the key parameter is appended. The text is its declaration followed by a DELETE limited
	''' by GetWherePrimaryKey, so exactly the key's row is targeted.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		
		Dim whereSQL as New StringBuilder
				
		Dim cmd as Command = new Command
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Num_evtrtb)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		
		Return cmd
	
	End Function
	
	''' <summary>
	''' Order matters: the insert's positional placeholders depend on the six data columns coming
	''' first and Num_evtrtb last.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
	
		cmd.Parameters.Append(Parameters.NumEvento_evtrtb)
		cmd.Parameters.Append(Parameters.EmpresaTb_evtrtb)
		cmd.Parameters.Append(Parameters.NumDocTb_evtrtb)
		cmd.Parameters.Append(Parameters.DataTb_evtrtb)
		cmd.Parameters.Append(Parameters.BcoDebTb_evtrtb)
		cmd.Parameters.Append(Parameters.ContaDebTb_evtrtb)
		cmd.Parameters.Append(Parameters.Num_evtrtb)
	
	End Sub
	
	''' <summary>
	''' The same single column is both key and identity, which is why the insert leaves it out while
	''' delete and LoadByPrimaryKey filter on it.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
	
		Return New String() { "Num_evtrtb" }
	
	End Function

	Protected Overrides Function GetIdentityField() As String
	
		Return "Num_evtrtb"
	
	End Function

	''' <summary>
	''' Positions the cursor by counting MoveNext calls from the first row. With RowCount = 3,
	''' Index 2 makes two moves and lands on the third row. Index 3 or more moves to the last
	''' row. Index 0 or negative stays on the first row.
	''' </summary>
	Public Sub Item(Index As Integer)
		Dim I as integer
		if Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' Makes RowCount - 1 moves from the first row to the last. With RowCount = 0 and Index
			' = 0 this branch is taken and the loop body never runs.
			For I=0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		Elseif Index <=0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			' Makes exactly Index moves after Rewind, so Index is zero-based.
			For I = 0 To Index -1
				MyBase.MoveNext()
			Next
		End If
	End Sub
	
	''' <summary>
	''' The proxy is passed to Query.SetJoins only on the first access. Later accesses return the
	''' same list, so joins added through it accumulate.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is nothing then
				_joins = new JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			return _joins
		End Get
	End Property

	''' <summary>
	''' Only the not-null checks run; any exception they raise reaches the caller unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objEventoREINFTransfBcoInfo As EventoREINFTransfBcoInfo)
		Try
			ValidaDadosNotNull(objEventoREINFTransfBcoInfo)
		Catch Expt As Exception
			Throw
		End Try
	End Sub
	Private Sub ValidaDELETE(ByVal Num_evtrtb As Integer)
	End Sub
	Private Sub ValidaDadosNotNull(ByVal objEventoREINFTransfBcoInfo As EventoREINFTransfBcoInfo)
		' Each failing check appends its field name and a comma, so one exception reports every
		' missing field at once. For example, if both string fields are Nothing and the date check
		' passes, the list is "NumDocTb_evtrtb,ContaDebTb_evtrtb,".
		Dim strErros As String = ""
		Try
			If objEventoREINFTransfBcoInfo.NumDocTb_evtrtb Is Nothing  Then strErros += "NumDocTb_evtrtb," 
			If objEventoREINFTransfBcoInfo.DataTb_evtrtb = "#12:00:00 AM#" Then strErros += "DataTb_evtrtb," 
			If objEventoREINFTransfBcoInfo.ContaDebTb_evtrtb Is Nothing  Then strErros += "ContaDebTb_evtrtb," 
			If strErros <> "" Then Throw New ExceptionValoresInvalidos("", strErros)
		Catch Expt As Exception
			Throw
		End Try
	End Sub

	
#Region "inclui EventoREINFTransfBco"
	''' <summary>
	''' Works as an upsert on the loaded rows. When rows are present, FindByPrimaryKey searches for
	''' the info object's key, and a new row is added only if the search ends at EOF; otherwise the
	''' found row is overwritten. With no rows loaded, a new row is always added.
	''' </summary>
	Public Overloads Sub AddNew(objEventoREINFTransfBcoInfo As EventoREINFTransfBcoInfo)
		Try
			ValidaDados(objEventoREINFTransfBcoInfo)

			If MyBase.RowCount <> 0 Then
			   MyBase.FindByPrimaryKey(objEventoREINFTransfBcoInfo)
			   If Me.DefaultView.EOF Then 
				   MyBase.AddNew()		
			   End If
			Else
				MyBase.AddNew()		
			End If
			' Num_evtrtb is not copied, so a reused row keeps its key and a new row leaves the
			' identity for the database to assign.
			Me.NumEvento_evtrtb = objEventoREINFTransfBcoInfo.NumEvento_evtrtb
			Me.EmpresaTb_evtrtb = objEventoREINFTransfBcoInfo.EmpresaTb_evtrtb
			Me.NumDocTb_evtrtb = objEventoREINFTransfBcoInfo.NumDocTb_evtrtb
			Me.DataTb_evtrtb = objEventoREINFTransfBcoInfo.DataTb_evtrtb
			Me.BcoDebTb_evtrtb = objEventoREINFTransfBcoInfo.BcoDebTb_evtrtb
			Me.ContaDebTb_evtrtb = objEventoREINFTransfBcoInfo.ContaDebTb_evtrtb
		Catch Expt As Exception
			Throw
		End Try
	End Sub
#End Region
#Region "Insere EventoREINFTransfBco"
	''' <summary>
	''' Returns the info object's Num_evtrtb as it stands after MyBase.Insert returns.
	''' </summary>
	Public Overloads Function Insert(objEventoREINFTransfBcoInfo As EventoREINFTransfBcoInfo) As Integer
		Try
			ValidaDados(objEventoREINFTransfBcoInfo)
			
					MyBase.Insert(objEventoREINFTransfBcoInfo)
					Return objEventoREINFTransfBcoInfo.Num_evtrtb
		Catch Expt As Exception
			Throw
		End Try
	End Function
#End Region
#Region "Altera EventoREINFTransfBco"
	''' <summary>
	''' Validation runs first, so an info object that fails the not-null checks never reaches the
	''' base update.
	''' </summary>
	Public Overloads Sub Alter(objEventoREINFTransfBcoInfo As EventoREINFTransfBcoInfo )
		Try
			ValidaDados(objEventoREINFTransfBcoInfo)
			MyBase.Alter(objEventoREINFTransfBcoInfo)
		Catch Expt As Exception
			Throw
		End Try
	End Sub
#End Region
#Region "Exclui EventoREINFTransfBco"
	''' <summary>
	''' Builds an info object that carries only the key and hands it to the other Delete overload,
	''' which does the work.
	''' </summary>
	Public Overloads Sub Delete(Num_evtrtb As Integer)
		Try
			ValidaDELETE(Num_evtrtb)
			Dim objEventoREINFTransfBcoInfo As New EventoREINFTransfBcoInfo()
				objEventoREINFTransfBcoInfo.Num_evtrtb = Num_evtrtb
			Delete(objEventoREINFTransfBcoInfo)
		Catch Expt As Exception
			Throw
		End Try
	End Sub
#End Region
#Region "Exclui EventoREINFTransfBco"
	Public Overloads Sub Delete(objEventoREINFTransfBcoInfo as EventoREINFTransfBcoInfo)
		Dim objEventoREINFTransfBco as new EventoREINFTransfBco
		Try
			ValidaDELETE(objEventoREINFTransfBcoInfo.Num_evtrtb)
			MyBase.Delete(objEventoREINFTransfBcoInfo)
			' When rows are loaded, the row with the same key is also removed from them after the
			' base delete, so the in-memory set matches.
			if MyBase.RowCount <> 0 Then
				' Cursor position and filter are saved before FindByPrimaryKey moves the cursor
				' and are restored afterwards, so the caller's place in the rows is kept.
				MyBase.ArmazenarPosicaoEFiltro()
				' A separate info object holding only the key is used for the search.
				Dim objEventoREINFTransfBco_WHEREKEY as new EventoREINFTransfBcoInfo
			   	objEventoREINFTransfBco_WHEREKEY.Num_evtrtb = ObjEventoREINFTransfBcoInfo.Num_evtrtb
				MyBase.FindByPrimaryKey(objEventoREINFTransfBco_WHEREKEY)
				If Not Me.DefaultView.EOF Then
					' Both the delete and AcceptChanges are limited to the row found by the search
					' through adAffectCurrent.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If		
		Catch Expt As Exception
			Throw
		End Try
	End Sub
#End Region
#Region "Retorna estrutura com os dados do EventoREINFTransfBco"
	Public Function GetInfoData() As EventoREINFTransfBcoInfo
	
		Dim objEventoREINFTransfBcoInfo As New EventoREINFTransfBcoInfo()
		
		' In ADO, BOF or EOF true means there is no current row. The info object is then
		' returned with default values and no row is read.
		if not (Me.DefaultView.eof OrElse Me.DefaultView.bof ) then
			With objEventoREINFTransfBcoInfo
				.Num_evtrtb = Num_evtrtb
				.NumEvento_evtrtb = NumEvento_evtrtb
				.EmpresaTb_evtrtb = EmpresaTb_evtrtb
				.NumDocTb_evtrtb = NumDocTb_evtrtb
				.DataTb_evtrtb = DataTb_evtrtb
				.BcoDebTb_evtrtb = BcoDebTb_evtrtb
				.ContaDebTb_evtrtb = ContaDebTb_evtrtb
			End With
		end if
		Return objEventoREINFTransfBcoInfo
		
	End Function
#End Region

	''' <summary>
	''' Factory for the ADO parameter of each column. Names carry the @ prefix that GetInsertCommand
	''' and AddJoinCondition strip to get column names. Size is 15 and 20 for the VarChar columns
	''' and 0 for the fixed-size types. Each access calls CriaADODBAParameter again instead of
	''' returning a stored instance.
	''' </summary>
	<ComVisible(False)>Public Class Parameters 
	
		Public Shared ReadOnly Property Num_evtrtb As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_evtrtb", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumEvento_evtrtb As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumEvento_evtrtb", SqlDbType.BigInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property EmpresaTb_evtrtb As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaTb_evtrtb", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumDocTb_evtrtb As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumDocTb_evtrtb", SqlDbType.VarChar, 15)
			End Get
		End Property
		Public Shared ReadOnly Property DataTb_evtrtb As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataTb_evtrtb", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property BcoDebTb_evtrtb As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@BcoDebTb_evtrtb", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ContaDebTb_evtrtb As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ContaDebTb_evtrtb", SqlDbType.VarChar, 20)
			End Get
		End Property

	End Class
	
#Region "SQL Functions"

	''' <summary>
	''' Exposes the column names as properties for COM callers; ColumnNames holds the same names as
	''' constants and is hidden from COM.
	''' </summary>
	<ComClass()> _
   		Public class EventoREINFTransfBcoColumnNames
		Public ReadOnly Property Num_evtrtb() As String
			Get
				Return "Num_evtrtb"
			End Get
		End Property
		Public ReadOnly Property NumEvento_evtrtb() As String
			Get
				Return "NumEvento_evtrtb"
			End Get
		End Property
		Public ReadOnly Property EmpresaTb_evtrtb() As String
			Get
				Return "EmpresaTb_evtrtb"
			End Get
		End Property
		Public ReadOnly Property NumDocTb_evtrtb() As String
			Get
				Return "NumDocTb_evtrtb"
			End Get
		End Property
		Public ReadOnly Property DataTb_evtrtb() As String
			Get
				Return "DataTb_evtrtb"
			End Get
		End Property
		Public ReadOnly Property BcoDebTb_evtrtb() As String
			Get
				Return "BcoDebTb_evtrtb"
			End Get
		End Property
		Public ReadOnly Property ContaDebTb_evtrtb() As String
			Get
				Return "ContaDebTb_evtrtb"
			End Get
		End Property

	 End Class
			
	<ComVisible(False)> Public class ColumnNames
		Public const Num_evtrtb As String = "Num_evtrtb"
		Public const NumEvento_evtrtb As String = "NumEvento_evtrtb"
		Public const EmpresaTb_evtrtb As String = "EmpresaTb_evtrtb"
		Public const NumDocTb_evtrtb As String = "NumDocTb_evtrtb"
		Public const DataTb_evtrtb As String = "DataTb_evtrtb"
		Public const BcoDebTb_evtrtb As String = "BcoDebTb_evtrtb"
		Public const ContaDebTb_evtrtb As String = "ContaDebTb_evtrtb"

	 End Class
#End Region 'SQL Functions

	Private class MyFields
		Public Property Num_evtrtb() As Field
	
		Public Property NumEvento_evtrtb() As Field
	
		Public Property EmpresaTb_evtrtb() As Field
	
		Public Property NumDocTb_evtrtb() As Field
	
		Public Property DataTb_evtrtb() As Field
	
		Public Property BcoDebTb_evtrtb() As Field
	
		Public Property ContaDebTb_evtrtb() As Field
	End Class

''' <summary>
''' Builds conditions on this entity's Query. A TearOff property registers a new WhereParameter on
''' every access, while the column properties below cache the first one. Reading Where.Num_evtrtb
''' twice therefore adds one condition, but reading Where.TearOff.Num_evtrtb twice adds two.
''' </summary>
<ComVisible(False)>Public Class WhereClause

	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub
	
	''' <summary>
	''' Created once and reused; it needs only the back-reference to this clause to reach the
	''' entity.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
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
	
	Public ReadOnly Property Num_evtrtb() As WhereParameter
			Get
				' Every column starts with Operand.Igual, and the parameter is registered under
				' QuerySource so the condition applies to this table.
				Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Num_evtrtb, Parameters.Num_evtrtb, WhereParameter.Operand.Igual)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property NumEvento_evtrtb() As WhereParameter
			Get
				Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumEvento_evtrtb, Parameters.NumEvento_evtrtb, WhereParameter.Operand.Igual)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property EmpresaTb_evtrtb() As WhereParameter
			Get
				Dim parametro As WhereParameter = New WhereParameter(ColumnNames.EmpresaTb_evtrtb, Parameters.EmpresaTb_evtrtb, WhereParameter.Operand.Igual)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property NumDocTb_evtrtb() As WhereParameter
			Get
				Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumDocTb_evtrtb, Parameters.NumDocTb_evtrtb, WhereParameter.Operand.Igual)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property DataTb_evtrtb() As WhereParameter
			Get
				Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataTb_evtrtb, Parameters.DataTb_evtrtb, WhereParameter.Operand.Igual)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property BcoDebTb_evtrtb() As WhereParameter
			Get
				Dim parametro As WhereParameter = New WhereParameter(ColumnNames.BcoDebTb_evtrtb, Parameters.BcoDebTb_evtrtb, WhereParameter.Operand.Igual)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property ContaDebTb_evtrtb() As WhereParameter
			Get
				Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ContaDebTb_evtrtb, Parameters.ContaDebTb_evtrtb, WhereParameter.Operand.Igual)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,parametro)
				Return parametro
			End Get
		End Property


		Private _clause as WhereClause
	End Class
	
		''' <summary>
		''' The first TearOff result is kept in _Num_evtrtb_W, so later reads return the same
		''' registered parameter until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Num_evtrtb() As WhereParameter 
			Get
				if _Num_evtrtb_W Is Nothing Then
					_Num_evtrtb_W = TearOff.Num_evtrtb
				End If
				Return _Num_evtrtb_W
			End Get
		End Property
	
		Public ReadOnly Property NumEvento_evtrtb() As WhereParameter 
			Get
				if _NumEvento_evtrtb_W Is Nothing Then
					_NumEvento_evtrtb_W = TearOff.NumEvento_evtrtb
				End If
				Return _NumEvento_evtrtb_W
			End Get
		End Property
	
		Public ReadOnly Property EmpresaTb_evtrtb() As WhereParameter 
			Get
				if _EmpresaTb_evtrtb_W Is Nothing Then
					_EmpresaTb_evtrtb_W = TearOff.EmpresaTb_evtrtb
				End If
				Return _EmpresaTb_evtrtb_W
			End Get
		End Property
	
		Public ReadOnly Property NumDocTb_evtrtb() As WhereParameter 
			Get
				if _NumDocTb_evtrtb_W Is Nothing Then
					_NumDocTb_evtrtb_W = TearOff.NumDocTb_evtrtb
				End If
				Return _NumDocTb_evtrtb_W
			End Get
		End Property
	
		Public ReadOnly Property DataTb_evtrtb() As WhereParameter 
			Get
				if _DataTb_evtrtb_W Is Nothing Then
					_DataTb_evtrtb_W = TearOff.DataTb_evtrtb
				End If
				Return _DataTb_evtrtb_W
			End Get
		End Property
	
		Public ReadOnly Property BcoDebTb_evtrtb() As WhereParameter 
			Get
				if _BcoDebTb_evtrtb_W Is Nothing Then
					_BcoDebTb_evtrtb_W = TearOff.BcoDebTb_evtrtb
				End If
				Return _BcoDebTb_evtrtb_W
			End Get
		End Property
	
		Public ReadOnly Property ContaDebTb_evtrtb() As WhereParameter 
			Get
				if _ContaDebTb_evtrtb_W Is Nothing Then
					_ContaDebTb_evtrtb_W = TearOff.ContaDebTb_evtrtb
				End If
				Return _ContaDebTb_evtrtb_W
			End Get
		End Property


	''' <summary>
	''' Clears the cached parameters and flushes the Query together, so the next property read
	''' registers a fresh condition and no earlier one stays in the Query.
	''' </summary>
	Public Sub WhereClauseReset()
	
		_Num_evtrtb_W = Nothing
		_NumEvento_evtrtb_W = Nothing
		_EmpresaTb_evtrtb_W = Nothing
		_NumDocTb_evtrtb_W = Nothing
		_DataTb_evtrtb_W = Nothing
		_BcoDebTb_evtrtb_W = Nothing
		_ContaDebTb_evtrtb_W = Nothing
			Me._entity.Query.FlushWhereParameters()
	
	End Sub

	Private _Num_evtrtb_W As WhereParameter = Nothing
	Private _NumEvento_evtrtb_W As WhereParameter = Nothing
	Private _EmpresaTb_evtrtb_W As WhereParameter = Nothing
	Private _NumDocTb_evtrtb_W As WhereParameter = Nothing
	Private _DataTb_evtrtb_W As WhereParameter = Nothing
	Private _BcoDebTb_evtrtb_W As WhereParameter = Nothing
	Private _ContaDebTb_evtrtb_W As WhereParameter = Nothing

	Private _entity as BusinessEntity
	Private _tearOff As TearOffWhereParameter
End Class

	''' <summary>
	''' Follows the same pattern as WhereClause: TearOff properties add a new AggregateParameter on
	''' each access, and the column properties cache the first one until AggregateClauseReset.
	''' </summary>
	<ComVisible(False)>Public Class AggregateClause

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
	
	Public ReadOnly Property Num_evtrtb() As AggregateParameter
			Get
				' Unlike the where parameters, aggregate parameters are added to the Query without
				' a table name.
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Num_evtrtb, Parameters.Num_evtrtb)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property NumEvento_evtrtb() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumEvento_evtrtb, Parameters.NumEvento_evtrtb)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property EmpresaTb_evtrtb() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaTb_evtrtb, Parameters.EmpresaTb_evtrtb)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property NumDocTb_evtrtb() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumDocTb_evtrtb, Parameters.NumDocTb_evtrtb)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property DataTb_evtrtb() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataTb_evtrtb, Parameters.DataTb_evtrtb)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property BcoDebTb_evtrtb() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.BcoDebTb_evtrtb, Parameters.BcoDebTb_evtrtb)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property ContaDebTb_evtrtb() As AggregateParameter
			Get
				Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ContaDebTb_evtrtb, Parameters.ContaDebTb_evtrtb)
				Me._clause._entity.Query.AddAggregateParameter(parametro)
				Return parametro
			End Get
		End Property


		Private _clause as AggregateClause
	End Class
	
		''' <summary>
		''' Cached in _Num_evtrtb_W, so reading the property again does not add a second aggregate.
		''' </summary>
		Public ReadOnly Property Num_evtrtb() As AggregateParameter 
			Get
				if _Num_evtrtb_W Is Nothing Then
					_Num_evtrtb_W = TearOff.Num_evtrtb
				End If
				Return _Num_evtrtb_W
			End Get
		End Property
	
		Public ReadOnly Property NumEvento_evtrtb() As AggregateParameter 
			Get
				if _NumEvento_evtrtb_W Is Nothing Then
					_NumEvento_evtrtb_W = TearOff.NumEvento_evtrtb
				End If
				Return _NumEvento_evtrtb_W
			End Get
		End Property
	
		Public ReadOnly Property EmpresaTb_evtrtb() As AggregateParameter 
			Get
				if _EmpresaTb_evtrtb_W Is Nothing Then
					_EmpresaTb_evtrtb_W = TearOff.EmpresaTb_evtrtb
				End If
				Return _EmpresaTb_evtrtb_W
			End Get
		End Property
	
		Public ReadOnly Property NumDocTb_evtrtb() As AggregateParameter 
			Get
				if _NumDocTb_evtrtb_W Is Nothing Then
					_NumDocTb_evtrtb_W = TearOff.NumDocTb_evtrtb
				End If
				Return _NumDocTb_evtrtb_W
			End Get
		End Property
	
		Public ReadOnly Property DataTb_evtrtb() As AggregateParameter 
			Get
				if _DataTb_evtrtb_W Is Nothing Then
					_DataTb_evtrtb_W = TearOff.DataTb_evtrtb
				End If
				Return _DataTb_evtrtb_W
			End Get
		End Property
	
		Public ReadOnly Property BcoDebTb_evtrtb() As AggregateParameter 
			Get
				if _BcoDebTb_evtrtb_W Is Nothing Then
					_BcoDebTb_evtrtb_W = TearOff.BcoDebTb_evtrtb
				End If
				Return _BcoDebTb_evtrtb_W
			End Get
		End Property
	
		Public ReadOnly Property ContaDebTb_evtrtb() As AggregateParameter 
			Get
				if _ContaDebTb_evtrtb_W Is Nothing Then
					_ContaDebTb_evtrtb_W = TearOff.ContaDebTb_evtrtb
				End If
				Return _ContaDebTb_evtrtb_W
			End Get
		End Property


	''' <summary>
	''' Clears the cache and flushes the Query's aggregate parameters in one step, so the next
	''' column read starts a new aggregate list.
	''' </summary>
	Public Sub AggregateClauseReset()
	
		_Num_evtrtb_W = Nothing
		_NumEvento_evtrtb_W = Nothing
		_EmpresaTb_evtrtb_W = Nothing
		_NumDocTb_evtrtb_W = Nothing
		_DataTb_evtrtb_W = Nothing
		_BcoDebTb_evtrtb_W = Nothing
		_ContaDebTb_evtrtb_W = Nothing
			Me._entity.Query.FlushAggregateParameters()
	
	End Sub

	Private _Num_evtrtb_W As AggregateParameter = Nothing
	Private _NumEvento_evtrtb_W As AggregateParameter = Nothing
	Private _EmpresaTb_evtrtb_W As AggregateParameter = Nothing
	Private _NumDocTb_evtrtb_W As AggregateParameter = Nothing
	Private _DataTb_evtrtb_W As AggregateParameter = Nothing
	Private _BcoDebTb_evtrtb_W As AggregateParameter = Nothing
	Private _ContaDebTb_evtrtb_W As AggregateParameter = Nothing

	Private _entity as BusinessEntity
	Private _tearOff As TearOffAggregateParameter
End Class

''' <summary>
''' Wraps a JoinParameter held in the Joins list. Conditions live in that JoinParameter, keyed by
''' column name, so different JoinClause wrappers over the same join see the same conditions.
''' </summary>
<ComVisible(False)>Public Class JoinClause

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

	<ComVisible(False)>Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub
	
	
		Public ReadOnly Property Num_evtrtb() As JoinCondition
			Get
				Dim condicao As JoinCondition = Nothing
				' Looks up by the plain column name first, so asking twice returns the existing
				' condition instead of adding a duplicate.
				If (Not Me._clause.JoinConditions.ContainsKey("Num_evtrtb")) then
					' Created with Operand.Igual and this table's name as the last argument.
					condicao = New JoinCondition("Num_evtrtb", Parameters.Num_evtrtb,"", WhereParameter.Operand.Igual,false,Nothing,"EventoREINFTransfBco")
					Me._clause.AddJoinCondition(condicao)
				Else
					condicao = Me._clause.JoinConditions("Num_evtrtb")
				End If
				Return condicao
			End Get
		End Property

		Public ReadOnly Property NumEvento_evtrtb() As JoinCondition
			Get
				Dim condicao As JoinCondition = Nothing
				If (Not Me._clause.JoinConditions.ContainsKey("NumEvento_evtrtb")) then
					condicao = New JoinCondition("NumEvento_evtrtb", Parameters.NumEvento_evtrtb,"", WhereParameter.Operand.Igual,false,Nothing,"EventoREINFTransfBco")
					Me._clause.AddJoinCondition(condicao)
				Else
					condicao = Me._clause.JoinConditions("NumEvento_evtrtb")
				End If
				Return condicao
			End Get
		End Property

		Public ReadOnly Property EmpresaTb_evtrtb() As JoinCondition
			Get
				Dim condicao As JoinCondition = Nothing
				If (Not Me._clause.JoinConditions.ContainsKey("EmpresaTb_evtrtb")) then
					condicao = New JoinCondition("EmpresaTb_evtrtb", Parameters.EmpresaTb_evtrtb,"", WhereParameter.Operand.Igual,false,Nothing,"EventoREINFTransfBco")
					Me._clause.AddJoinCondition(condicao)
				Else
					condicao = Me._clause.JoinConditions("EmpresaTb_evtrtb")
				End If
				Return condicao
			End Get
		End Property

		Public ReadOnly Property NumDocTb_evtrtb() As JoinCondition
			Get
				Dim condicao As JoinCondition = Nothing
				If (Not Me._clause.JoinConditions.ContainsKey("NumDocTb_evtrtb")) then
					condicao = New JoinCondition("NumDocTb_evtrtb", Parameters.NumDocTb_evtrtb,"", WhereParameter.Operand.Igual,false,Nothing,"EventoREINFTransfBco")
					Me._clause.AddJoinCondition(condicao)
				Else
					condicao = Me._clause.JoinConditions("NumDocTb_evtrtb")
				End If
				Return condicao
			End Get
		End Property

		Public ReadOnly Property DataTb_evtrtb() As JoinCondition
			Get
				Dim condicao As JoinCondition = Nothing
				If (Not Me._clause.JoinConditions.ContainsKey("DataTb_evtrtb")) then
					condicao = New JoinCondition("DataTb_evtrtb", Parameters.DataTb_evtrtb,"", WhereParameter.Operand.Igual,false,Nothing,"EventoREINFTransfBco")
					Me._clause.AddJoinCondition(condicao)
				Else
					condicao = Me._clause.JoinConditions("DataTb_evtrtb")
				End If
				Return condicao
			End Get
		End Property

		Public ReadOnly Property BcoDebTb_evtrtb() As JoinCondition
			Get
				Dim condicao As JoinCondition = Nothing
				If (Not Me._clause.JoinConditions.ContainsKey("BcoDebTb_evtrtb")) then
					condicao = New JoinCondition("BcoDebTb_evtrtb", Parameters.BcoDebTb_evtrtb,"", WhereParameter.Operand.Igual,false,Nothing,"EventoREINFTransfBco")
					Me._clause.AddJoinCondition(condicao)
				Else
					condicao = Me._clause.JoinConditions("BcoDebTb_evtrtb")
				End If
				Return condicao
			End Get
		End Property

		Public ReadOnly Property ContaDebTb_evtrtb() As JoinCondition
			Get
				Dim condicao As JoinCondition = Nothing
				If (Not Me._clause.JoinConditions.ContainsKey("ContaDebTb_evtrtb")) then
					condicao = New JoinCondition("ContaDebTb_evtrtb", Parameters.ContaDebTb_evtrtb,"", WhereParameter.Operand.Igual,false,Nothing,"EventoREINFTransfBco")
					Me._clause.AddJoinCondition(condicao)
				Else
					condicao = Me._clause.JoinConditions("ContaDebTb_evtrtb")
				End If
				Return condicao
			End Get
		End Property


		Private _clause as JoinParameter
	End Class

	''' <summary>
	''' Adds a column of the joined table to the query's result columns; ClearResultColumn below
	''' removes all of them.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName as String)
		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub 
	
	Public Sub ClearResultColumn()
		Me._joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

	''' <summary>
	''' Removes every condition of this join, including those cached in this clause's
	''' properties, whose fields are also set back to Nothing.
	''' </summary>
	Protected Sub ClearJoinConditions()
		Me._joinparameter.JoinConditions.Clear()
		Me._Num_evtrtb_J = Nothing
		Me._NumEvento_evtrtb_J = Nothing
		Me._EmpresaTb_evtrtb_J = Nothing
		Me._NumDocTb_evtrtb_J = Nothing
		Me._DataTb_evtrtb_J = Nothing
		Me._BcoDebTb_evtrtb_J = Nothing
		Me._ContaDebTb_evtrtb_J = Nothing
	End Sub	
	
	Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, Byval ColumnParameter as Parameter, Optional Operand as WhereParameter.Operand = WhereParameter.Operand.Igual) As JoinCondition
		
		Dim FromJoinCondition as JoinCondition 
		
		Dim ColumnName as String
		if FromJoinClause is nothing Then
			ColumnName = ColumnParameter.Name.Replace("@","") 
		Else
			ColumnName = "["+ FromJoinClause._joinparameter.JoinedAlias +"].[" +ColumnParameter.Name.Replace("@","")+"]"
		End if
	
		If ( Not Me._joinparameter.JoinConditions.ContainsKey(ColumnName) ) then
			FromJoinCondition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(FromJoinCondition)
		Else
			FromJoinCondition = Me._joinparameter.JoinConditions(ColumnName)
		End If
		
		Return FromJoinCondition
	End Function


	''' <summary>
	''' Cached per JoinClause. JoinsProxy makes a new JoinClause on each indexer call, so this cache
	''' does not carry across lookups, but the condition itself does through TearOff's key check.
	''' </summary>
	Public ReadOnly Property Num_evtrtb() As JoinCondition
		Get
			if _Num_evtrtb_J Is Nothing Then
				_Num_evtrtb_J = TearOff.Num_evtrtb
			End If
			Return _Num_evtrtb_J 
		End Get
	End Property

	Public ReadOnly Property NumEvento_evtrtb() As JoinCondition
		Get
			if _NumEvento_evtrtb_J Is Nothing Then
				_NumEvento_evtrtb_J = TearOff.NumEvento_evtrtb
			End If
			Return _NumEvento_evtrtb_J 
		End Get
	End Property

	Public ReadOnly Property EmpresaTb_evtrtb() As JoinCondition
		Get
			if _EmpresaTb_evtrtb_J Is Nothing Then
				_EmpresaTb_evtrtb_J = TearOff.EmpresaTb_evtrtb
			End If
			Return _EmpresaTb_evtrtb_J 
		End Get
	End Property

	Public ReadOnly Property NumDocTb_evtrtb() As JoinCondition
		Get
			if _NumDocTb_evtrtb_J Is Nothing Then
				_NumDocTb_evtrtb_J = TearOff.NumDocTb_evtrtb
			End If
			Return _NumDocTb_evtrtb_J 
		End Get
	End Property

	Public ReadOnly Property DataTb_evtrtb() As JoinCondition
		Get
			if _DataTb_evtrtb_J Is Nothing Then
				_DataTb_evtrtb_J = TearOff.DataTb_evtrtb
			End If
			Return _DataTb_evtrtb_J 
		End Get
	End Property

	Public ReadOnly Property BcoDebTb_evtrtb() As JoinCondition
		Get
			if _BcoDebTb_evtrtb_J Is Nothing Then
				_BcoDebTb_evtrtb_J = TearOff.BcoDebTb_evtrtb
			End If
			Return _BcoDebTb_evtrtb_J 
		End Get
	End Property

	Public ReadOnly Property ContaDebTb_evtrtb() As JoinCondition
		Get
			if _ContaDebTb_evtrtb_J Is Nothing Then
				_ContaDebTb_evtrtb_J = TearOff.ContaDebTb_evtrtb
			End If
			Return _ContaDebTb_evtrtb_J 
		End Get
	End Property


	Private _Num_evtrtb_J As JoinCondition = Nothing
	Private _NumEvento_evtrtb_J As JoinCondition = Nothing
	Private _EmpresaTb_evtrtb_J As JoinCondition = Nothing
	Private _NumDocTb_evtrtb_J As JoinCondition = Nothing
	Private _DataTb_evtrtb_J As JoinCondition = Nothing
	Private _BcoDebTb_evtrtb_J As JoinCondition = Nothing
	Private _ContaDebTb_evtrtb_J As JoinCondition = Nothing

	Private _joinparameter as JoinParameter
	Private _tearOff As TearOffJoinParameter
End Class

	''' <summary>
	''' The indexer returns a new JoinClause over the stored JoinParameter for the alias, or Nothing
	''' when the alias is not in the list, so callers must check for Nothing before chaining.
	''' </summary>
	<ComVisible(False)>Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter


		Default Public Overloads ReadOnly Property Item(JoinedAlias as String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					return New JoinClause( MyBase.Item(JoinedAlias) )
				Else
					return nothing
				End If

			End Get

		End Property
	End Class
#End Region	

End Class
