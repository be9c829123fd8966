' Maps rows of the ItensDevolucaoMaterial query source to typed properties on the current row.
' There are ten columns, and Item_idm and NumDev_idm together form the key. Data comes in through
' LoadAll or LoadByPrimaryKey and is read and written through the typed properties or their s_
' string twins. It goes back out through the insert, update and delete commands that the overrides
' here build from the shared Parameters factory. AddNew, Insert and Alter with an info object run
' the not-null check before delegating to the base class, and Delete also removes the matching row
' from the loaded recordset while keeping the caller's position and filter. Where, Aggregate and
' Joins are created on first access and register their conditions on the base Query, so conditions
' build up until they are reset.
Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.SqlClientEntity

''' <summary>
''' Must be inherited. Row data and the query are held by the SqlClientEntity base. This class adds
''' only the per-column field slots, the lazily created helper objects and the SQL built from this
''' table's columns.
''' </summary>
Public MustInherit Class _ItensDevolucaoMaterial
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one UAUADODB.Field slot per column. Every typed property passes the slot to the base
	''' GetField together with the column name. Inside GetPrimaryKeyFields, a local array with the
	''' same name hides this field.
	''' </summary>
	Private fields As New MyFields()

	Public Sub New() 
		' QuerySource is the table name put into each SELECT, INSERT and DELETE built in this
		' class. It is also the source under which Where conditions are registered, so changing it
		' here redirects all of them together.
		Me.QuerySource = "ItensDevolucaoMaterial"
	End Sub

	''' <summary>
	''' Adds a blank row through the base class with no validation. The overload taking an
	''' ItensDevolucaoMaterialInfo validates first and copies the values in.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
		
	End Sub
		
	Public Function LoadAll() As Boolean
	
		Dim parameters as ListDictionary = Nothing
	
		' Reads the whole source with no WHERE clause and no parameters. QuerySource is placed
		' here without square brackets, unlike the other statements built in this class. The
		' Boolean returned is whatever LoadFromSql reports.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the row for one composite key. The statement starts with the declaration text that
	''' UAUADODBUtil.CriaDeclaracaoParametros builds from the parameter list. Then come SELECT *
	''' FROM [source] WHERE and the base class's primary-key predicate.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Item_idm As Integer, NumDev_idm As Integer) As Boolean

		Dim parameters As New ListDictionary()
		' preWhere stays empty, so nothing is placed between WHERE and the primary-key predicate.
		' Any extra condition added here would need its own AND to join that predicate.
		Dim preWhere As String = ""
		
		' The dictionary keys are Parameter objects from the Parameters factory, and the values
		' are the key values. NumDev_idm goes in before Item_idm, which is the same order
		' GetDeleteCommand appends them. The declaration text and the predicate are both derived
		' from this list.
		parameters.Add(_ItensDevolucaoMaterial.Parameters.NumDev_idm, NumDev_idm)

		parameters.Add(_ItensDevolucaoMaterial.Parameters.Item_idm, Item_idm)

		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & preWhere
		
		sql = sql & MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql, parameters, CommandTypeEnum.adCmdText)
	End Function
	
	Private _columnNames As ItensDevolucaoMaterialColumnNames = Nothing
	''' <summary>
	''' Returns one ItensDevolucaoMaterialColumnNames object per entity. It is created on the first
	''' call and the same instance is returned afterwards, so COM callers can reach the column names
	''' without building a new object each time.
	''' </summary>
	Public Function ColumnNamesCOM() As ItensDevolucaoMaterialColumnNames
	
		If _columnNames Is Nothing Then
			_columnNames = New ItensDevolucaoMaterialColumnNames()
		End If
		Return _columnNames
	
	End Function
	
	''' <summary>
	''' Typed accessors for the current row. Each getter and setter hands the MyFields slot and the
	''' ColumnNames constant to the base GetField, then converts with the matching helper. Integer
	''' is used for NumDev_idm, Item_idm and NumProc_idm; Short for Empresa_idm; String for Obra_idm
	''' and CodInsProc_idm; and Double for the other four. How a null column reads here is up to the
	''' base helpers; the s_ properties below test for null explicitly.
	''' </summary>
	Public Overridable Property NumDev_idm() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumDev_idm, ColumnNames.NumDev_idm))
		End Get
		Set(ByVal Value As Integer)

			MyBase.SetInteger(MyBase.GetField(fields.NumDev_idm, ColumnNames.NumDev_idm), Value)
		End Set
	End Property
	
	Public Overridable Property Item_idm() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Item_idm, ColumnNames.Item_idm))
		End Get
		Set(ByVal Value As Integer)

			MyBase.SetInteger(MyBase.GetField(fields.Item_idm, ColumnNames.Item_idm), Value)
		End Set
	End Property
	
	''' <summary>
	''' The Short type pairs with the SmallInt parameter built for this column in Parameters. A
	''' number outside the Short range fails when it is converted on assignment, before it reaches
	''' SetShort.
	''' </summary>
	Public Overridable Property Empresa_idm() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_idm, ColumnNames.Empresa_idm))
		End Get
		Set(ByVal Value As Short)

			MyBase.SetShort(MyBase.GetField(fields.Empresa_idm, ColumnNames.Empresa_idm), Value)
		End Set
	End Property
	
	Public Overridable Property Obra_idm() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_idm, ColumnNames.Obra_idm))
		End Get
		Set(ByVal Value As String)

			MyBase.SetString(MyBase.GetField(fields.Obra_idm, ColumnNames.Obra_idm), Value)
		End Set
	End Property
	
	Public Overridable Property CodInsProc_idm() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodInsProc_idm, ColumnNames.CodInsProc_idm))
		End Get
		Set(ByVal Value As String)

			MyBase.SetString(MyBase.GetField(fields.CodInsProc_idm, ColumnNames.CodInsProc_idm), Value)
		End Set
	End Property
	
	Public Overridable Property QtdeDev_idm() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.QtdeDev_idm, ColumnNames.QtdeDev_idm))
		End Get
		Set(ByVal Value As Double)

			MyBase.SetDouble(MyBase.GetField(fields.QtdeDev_idm, ColumnNames.QtdeDev_idm), Value)
		End Set
	End Property
	
	Public Overridable Property Preco_idm() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Preco_idm, ColumnNames.Preco_idm))
		End Get
		Set(ByVal Value As Double)

			MyBase.SetDouble(MyBase.GetField(fields.Preco_idm, ColumnNames.Preco_idm), Value)
		End Set
	End Property
	
	Public Overridable Property Total_idm() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Total_idm, ColumnNames.Total_idm))
		End Get
		Set(ByVal Value As Double)

			MyBase.SetDouble(MyBase.GetField(fields.Total_idm, ColumnNames.Total_idm), Value)
		End Set
	End Property
	
	''' <summary>
	''' NumProc_idm is the one column that both AddNew with an info object and GetInfoData treat as
	''' nullable. Each tests IsColumnNull before copying it, while the other columns are copied as
	''' plain values.
	''' </summary>
	Public Overridable Property NumProc_idm() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_idm, ColumnNames.NumProc_idm))
		End Get
		Set(ByVal Value As Integer)

			MyBase.SetInteger(MyBase.GetField(fields.NumProc_idm, ColumnNames.NumProc_idm), Value)
		End Set
	End Property
	
	Public Overridable Property ValDiferenca_idm() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValDiferenca_idm, ColumnNames.ValDiferenca_idm))
		End Get
		Set(ByVal Value As Double)

			MyBase.SetDouble(MyBase.GetField(fields.ValDiferenca_idm, ColumnNames.ValDiferenca_idm), Value)
		End Set
	End Property
	
	
	''' <summary>
	''' String views of the typed columns. Reading returns String.Empty when the column is null;
	''' otherwise it returns the base formatting of the stored value. Writing String.Empty sets the
	''' column null, and so does Nothing, because VB's = on strings treats Nothing as equal to an
	''' empty string. Any other text is parsed by the base SetXAsString helper and stored through
	''' the typed property. Example: after s_NumDev_idm = "" the column is null and s_NumDev_idm
	''' reads back as "".
	''' </summary>
	Public Overridable Property s_NumDev_idm() As String
		Get
			If IsColumnNull(ColumnNames.NumDev_idm) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumDev_idm, ColumnNames.NumDev_idm))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.NumDev_idm)
			Else
				Me.NumDev_idm = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Item_idm() As String
		Get
			If IsColumnNull(ColumnNames.Item_idm) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Item_idm, ColumnNames.Item_idm))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.Item_idm)
			Else
				Me.Item_idm = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Text written here is parsed by SetShortAsString and then goes through the Short property.
	''' Any failure to convert surfaces from that chain, not from this setter.
	''' </summary>
	Public Overridable Property s_Empresa_idm() As String
		Get
			If IsColumnNull(ColumnNames.Empresa_idm) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_idm, ColumnNames.Empresa_idm))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.Empresa_idm)
			Else
				Me.Empresa_idm = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' For string columns, an empty string and a null column cannot be told apart through this
	''' property. Writing "" stores a null rather than an empty string, and both read back as
	''' String.Empty. Use Obra_idm directly to write an actual empty string.
	''' </summary>
	Public Overridable Property s_Obra_idm() As String
		Get
			If IsColumnNull(ColumnNames.Obra_idm) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_idm, ColumnNames.Obra_idm))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.Obra_idm)
			Else
				Me.Obra_idm = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_CodInsProc_idm() As String
		Get
			If IsColumnNull(ColumnNames.CodInsProc_idm) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodInsProc_idm, ColumnNames.CodInsProc_idm))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.CodInsProc_idm)
			Else
				Me.CodInsProc_idm = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' For the Double columns, the text form depends on GetDoubleAsString and SetDoubleAsString. A
	''' value written as text and read back as text may therefore not match the original characters
	''' exactly.
	''' </summary>
	Public Overridable Property s_QtdeDev_idm() As String
		Get
			If IsColumnNull(ColumnNames.QtdeDev_idm) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeDev_idm, ColumnNames.QtdeDev_idm))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.QtdeDev_idm)
			Else
				Me.QtdeDev_idm = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Preco_idm() As String
		Get
			If IsColumnNull(ColumnNames.Preco_idm) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Preco_idm, ColumnNames.Preco_idm))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.Preco_idm)
			Else
				Me.Preco_idm = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Total_idm() As String
		Get
			If IsColumnNull(ColumnNames.Total_idm) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Total_idm, ColumnNames.Total_idm))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.Total_idm)
			Else
				Me.Total_idm = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_NumProc_idm() As String
		Get
			If IsColumnNull(ColumnNames.NumProc_idm) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_idm, ColumnNames.NumProc_idm))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.NumProc_idm)
			Else
				Me.NumProc_idm = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_ValDiferenca_idm() As String
		Get
			If IsColumnNull(ColumnNames.ValDiferenca_idm) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDiferenca_idm, ColumnNames.ValDiferenca_idm))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				SetColumnNull(ColumnNames.ValDiferenca_idm)
			Else
				Me.ValDiferenca_idm = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property
	
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' One WhereClause is created per entity and bound to it, and then returned on every later
	''' access. Its cached per-column conditions therefore persist across queries until
	''' WhereClauseReset is called on it.
	''' </summary>
	Public ReadOnly Property [Where]() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property
	
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' The same lazy pattern as Where, for aggregate parameters. The cached parameters persist
	''' until AggregateClauseReset is called on the returned clause.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End get
	End Property
	
	''' <summary>
	''' Builds a positional INSERT over all ten columns. The column list and the ? placeholders come
	''' from the same loop over the parameters that CreateParameters appended, so the Nth column
	''' always lines up with the Nth parameter and the Nth value bound to it.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
	    Dim cmd As Command = New Command
	    Dim parameters As StringBuilder = New StringBuilder
	    Dim values As StringBuilder = New StringBuilder
	    
	    cmd.CommandType = CommandTypeEnum.adCmdText
	    
	    Me.CreateParameters(cmd)
	    
	    For Each p As Parameter In cmd.Parameters
	        ' Removing the @ turns the parameter name "@Obra_idm" into the column name "Obra_idm".
	        ' This works because each name in Parameters is "@" followed by the column name.
	        ' Example: the list begins [NumDev_idm],[Item_idm],[Empresa_idm] and VALUES holds ten
	        ' ? marks.
	        parameters.Append("[" & p.Name.Replace("@", "") & "],")
	        values.Append("?,")
	    Next
	    
	    ' ToString(0, Length - 1) drops the trailing comma from each builder. With no parameters
	    ' the length would be -1 and the call would throw, but CreateParameters appends all ten
	    ' before this point.
	    cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, parameters.ToString(0, parameters.Length - 1), values.ToString(0, values.Length - 1))

	    Return cmd
	End Function
	
	''' <summary>
	''' Uses the same ten parameters, in the same order, as the insert. The UPDATE text itself comes
	''' from the base GetSQLUpdate, which receives this parameter collection and so sees the same
	''' columns.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
	    Dim cmd As Command = New Command
	    cmd.CommandType = CommandTypeEnum.adCmdText
	    Me.CreateParameters(cmd)
	    cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
	    Return cmd
	End Function
	
	''' <summary>
	''' Only the two key parameters are appended, NumDev_idm then Item_idm, matching
	''' LoadByPrimaryKey. The command text begins with the declaration text that
	''' CriaDeclaracaoParametros builds for this command. The DELETE statement is then appended with
	''' &amp;=, so that prefix is kept in front of it.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
	    Dim deleteWhere As StringBuilder  = New StringBuilder
	    Dim cmd As Command = New Command
	    cmd.CommandType = CommandTypeEnum.adCmdText
	
	    cmd.Parameters.Append(_ItensDevolucaoMaterial.Parameters.NumDev_idm)
	
	    cmd.Parameters.Append(_ItensDevolucaoMaterial.Parameters.Item_idm)
	
	    cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd) 
	
	    cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		
	    Return cmd
	End Function
	
	''' <summary>
	''' Appends one fresh parameter per column. This order fixes both the INSERT column list and the
	''' placeholder order. A new column therefore has to be added here, in Parameters, in the
	''' property set and in ColumnNames together for the statements to stay aligned.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
	    
	    cmd.Parameters.Append(_ItensDevolucaoMaterial.Parameters.NumDev_idm)
	    
	    cmd.Parameters.Append(_ItensDevolucaoMaterial.Parameters.Item_idm)
	    
	    cmd.Parameters.Append(_ItensDevolucaoMaterial.Parameters.Empresa_idm)
	    
	    cmd.Parameters.Append(_ItensDevolucaoMaterial.Parameters.Obra_idm)
	    
	    cmd.Parameters.Append(_ItensDevolucaoMaterial.Parameters.CodInsProc_idm)
	    
	    cmd.Parameters.Append(_ItensDevolucaoMaterial.Parameters.QtdeDev_idm)
	    
	    cmd.Parameters.Append(_ItensDevolucaoMaterial.Parameters.Preco_idm)
	    
	    cmd.Parameters.Append(_ItensDevolucaoMaterial.Parameters.Total_idm)
	    
	    cmd.Parameters.Append(_ItensDevolucaoMaterial.Parameters.NumProc_idm)
	    
	    cmd.Parameters.Append(_ItensDevolucaoMaterial.Parameters.ValDiferenca_idm)
	    
	End Sub
	
	''' <summary>
	''' The composite key, listed with Item_idm first and then NumDev_idm. The local array hides the
	''' class field named fields inside this method. A new array is returned on each call, so a
	''' caller that changes it does not affect later calls.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
	    Dim fields() As String = {
			"Item_idm"  ,
	        "NumDev_idm"}
	    Return fields
	End Function
	
	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward one row
	''' at a time. Example with five rows: Index 2 takes two steps and lands on the third row.
	''' Index 0 or a negative value stays on the first row. Index 5 or more takes four steps,
	''' to the last row. Every call starts again from the first row, so the cost grows with
	''' Index.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
	    Dim i as Integer
	    ' With an empty recordset, every Index ends with only a Rewind. An Index of zero or more
	    ' takes this branch, where the loop runs from 0 to -2 and makes no MoveNext. A negative
	    ' Index takes the Rewind in the inner branch.
	    If Index >= Me.RowCount then
	        Me.Rewind()
	        For i = 0 To Me.RowCount - 2 
	            Me.MoveNext()
	        Next i
	    Else
	        If Index <= 0 then
	            Me.Rewind()
	        Else
	            Me.Rewind()
	            For i = 0 To Index - 1 
	                Me.MoveNext()
	            Next i
	        End If
	    End If
	End Sub
	
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' The first access creates the proxy and registers it with the base Query through SetJoins.
	''' Later accesses return the same proxy without registering it again, so joins added through it
	''' stay attached to this entity's query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property
	
	''' <summary>
	''' The single place where the checks for AddNew, Insert and Alter run. Throw inside the Catch
	''' rethrows the same exception with its original stack, so callers receive
	''' ExceptionValoresInvalidos unchanged.
	''' </summary>
	Private sub ValidaDados(objItensDevolucaoMaterialInfo as ItensDevolucaoMaterialInfo)
		Try
			Me.ValidaDadosNotNull(objItensDevolucaoMaterialInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Called by both Delete overloads before any delete work. Its body is empty, so it raises
	''' nothing for any pair of key values.
	''' </summary>
	Private sub ValidaDELETE(Item_idm as Integer, NumDev_idm as Integer)
	End Sub		


	''' <summary>
	''' Checks only the two String columns, because the numeric columns are value types and cannot
	''' be Nothing. The names that fail are gathered into one list ending in a comma and raised
	''' together. Example: both Nothing gives "Obra_idm,CodInsProc_idm,", and only CodInsProc_idm
	''' Nothing gives "CodInsProc_idm,". An empty string passes, since only Nothing is tested.
	''' </summary>
	Private sub	ValidaDadosNotNull(objItensDevolucaoMaterialInfo as ItensDevolucaoMaterialInfo)
	Dim errorMsg As String = ""
	Try
		If objItensDevolucaoMaterialInfo.Obra_idm Is Nothing Then
			errorMsg = errorMsg + "Obra_idm,"
		End If			
		If objItensDevolucaoMaterialInfo.CodInsProc_idm Is Nothing Then
			errorMsg = errorMsg + "CodInsProc_idm,"
		End If			
		
		If errorMsg <> "" Then
			' The first constructor argument is an empty string and the second carries the list of
			' failing column names. Nothing is raised when the list stays empty.
			Throw New ExceptionValoresInvalidos("", errorMsg)
		End If
	
	Catch ex As Exception
			Throw
	End Try
	End Sub				
	
	''' <summary>
	''' Validates the info, then picks between a new row and the loaded row with the same key. After
	''' that it copies every column from the info object into whichever row is current. A validation
	''' failure stops before any row is added or changed.
	''' </summary>
	Public Overloads Sub AddNew(objItensDevolucaoMaterialInfo as ItensDevolucaoMaterialInfo)
		Try
			Me.ValidaDados(objItensDevolucaoMaterialInfo)
			
			' With no rows loaded there is nothing to search, so a row is added directly.
			' Otherwise FindByPrimaryKey runs first, and a new row is added only when the view
			' then sits at EOF. If it does not, no row is added and the assignments below
			' overwrite the current row, so a repeated key updates that row instead of adding a
			' second one.
			If Me.RowCount <> 0 Then

				Me.FindByPrimaryKey(objItensDevolucaoMaterialInfo)	
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			
			
			Me.NumDev_idm = objItensDevolucaoMaterialInfo.NumDev_idm
			Me.Item_idm = objItensDevolucaoMaterialInfo.Item_idm
			Me.Empresa_idm = objItensDevolucaoMaterialInfo.Empresa_idm
			Me.Obra_idm = objItensDevolucaoMaterialInfo.Obra_idm
			Me.CodInsProc_idm = objItensDevolucaoMaterialInfo.CodInsProc_idm
			Me.QtdeDev_idm = objItensDevolucaoMaterialInfo.QtdeDev_idm
			Me.Preco_idm = objItensDevolucaoMaterialInfo.Preco_idm
			Me.Total_idm = objItensDevolucaoMaterialInfo.Total_idm
			' NumProc_idm is the only column whose null state is carried over. A null in the info
			' sets this column null instead of copying a default number into it. Every other
			' column is copied as a plain value.
			If objItensDevolucaoMaterialInfo.IsColumnNull(objItensDevolucaoMaterialInfo.ColumnNames().NumProc_idm) Then
				MyBase.SetColumnNull(objItensDevolucaoMaterialInfo.ColumnNames().NumProc_idm)
			Else
				Me.NumProc_idm = objItensDevolucaoMaterialInfo.NumProc_idm
			End If
			Me.ValDiferenca_idm = objItensDevolucaoMaterialInfo.ValDiferenca_idm
		Catch ex As Exception
			Throw
		End Try
	End Sub	
	
	''' <summary>
	''' Validates, then passes the info object to the base Insert, which decides how the row is
	''' written. A validation failure raises before the base class is reached.
	''' </summary>
	Public Overloads Sub Insert(objItensDevolucaoMaterialInfo as ItensDevolucaoMaterialInfo)
		Try
			Me.ValidaDados(objItensDevolucaoMaterialInfo)
			MyBase.Insert(objItensDevolucaoMaterialInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Validates, then passes the info object to the base Alter. The same not-null rule as Insert
	''' applies, so an update cannot set Obra_idm or CodInsProc_idm to Nothing.
	''' </summary>
	Public Overloads Sub Alter(objItensDevolucaoMaterialInfo as ItensDevolucaoMaterialInfo)
		Try
			Me.ValidaDados(objItensDevolucaoMaterialInfo)
			MyBase.Alter(objItensDevolucaoMaterialInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Wraps the two keys in a new info object and delegates to the info overload. Neither Delete
	''' path calls ValidaDados, so the not-null check does not apply to the columns left unset here.
	''' </summary>
	Public Overloads Sub Delete(	Item_idm as Integer, NumDev_idm as Integer )
		Try

			Me.ValidaDELETE(	Item_idm, NumDev_idm)			
			
			Dim objItensDevolucaoMaterialInfo as New ItensDevolucaoMaterialInfo()
			objItensDevolucaoMaterialInfo.NumDev_idm = NumDev_idm
			objItensDevolucaoMaterialInfo.Item_idm = Item_idm
			
			Me.Delete(objItensDevolucaoMaterialInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Deletes through the base class first, then brings the loaded recordset into line. If rows
	''' are loaded, the current position and filter are stored and the row with the same key is
	''' found. That row is removed from the view, AcceptChanges is limited to it, and the position
	''' and filter are restored.
	''' </summary>
	Public Overloads Sub Delete(objItensDevolucaoMaterialInfo as ItensDevolucaoMaterialInfo)
		Dim objItensDevolucaoMaterial as New ItensDevolucaoMaterial()
		Try
			Me.ValidaDELETE(	objItensDevolucaoMaterialInfo.Item_idm, objItensDevolucaoMaterialInfo.NumDev_idm)			
			MyBase.Delete(objItensDevolucaoMaterialInfo)
			If Me.RowCount <> 0 Then
				
				MyBase.ArmazenarPosicaoEFiltro()
				
				' The search uses a fresh info holding only the two key values, not the caller's
				' object, so nothing else the caller set affects the lookup.
				Dim objSearchItensDevolucaoMaterialInfo as New ItensDevolucaoMaterialInfo()
				objSearchItensDevolucaoMaterialInfo.NumDev_idm = objItensDevolucaoMaterialInfo.NumDev_idm 
	
				objSearchItensDevolucaoMaterialInfo.Item_idm = objItensDevolucaoMaterialInfo.Item_idm 		
				
				Me.FindByPrimaryKey(objSearchItensDevolucaoMaterialInfo)
				' At EOF no loaded row is removed, and the stored position and filter are still
				' restored below.
				If (Not Me.DefaultView.EOF) Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' adAffectCurrent limits both the delete and the acceptance to the current
					' row, so pending changes in other loaded rows are left as they were.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				
				' This runs only if the steps above did not throw. An exception from
				' FindByPrimaryKey or the local delete propagates before the stored position and
				' filter are restored.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new info object, the reverse of AddNew with an info object. A
	''' row read here can be passed back to AddNew, Insert or Alter.
	''' </summary>
	Public Function GetInfoData() As ItensDevolucaoMaterialInfo
	
		Dim objItensDevolucaoMaterialInfo As New ItensDevolucaoMaterialInfo()
	
		' EOF or BOF means there is no current row. In that case an info holding default
		' values is returned, not Nothing.
		If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
			objItensDevolucaoMaterialInfo.NumDev_idm = Me.NumDev_idm
			objItensDevolucaoMaterialInfo.Item_idm = Me.Item_idm
			objItensDevolucaoMaterialInfo.Empresa_idm = Me.Empresa_idm
			objItensDevolucaoMaterialInfo.Obra_idm = Me.Obra_idm
			objItensDevolucaoMaterialInfo.CodInsProc_idm = Me.CodInsProc_idm
			objItensDevolucaoMaterialInfo.QtdeDev_idm = Me.QtdeDev_idm
			objItensDevolucaoMaterialInfo.Preco_idm = Me.Preco_idm
			objItensDevolucaoMaterialInfo.Total_idm = Me.Total_idm
			' NumProc_idm is copied only when it is not null, so a null column leaves the info's
			' own value for that field. The literal used here equals ColumnNames.NumProc_idm.
			If Not IsColumnNull("NumProc_idm") Then
				objItensDevolucaoMaterialInfo.NumProc_idm = Me.NumProc_idm
			End If
			objItensDevolucaoMaterialInfo.ValDiferenca_idm = Me.ValDiferenca_idm
		End If
		
		Return objItensDevolucaoMaterialInfo
	
	End Function
	 ''' <summary>
	 ''' Builds the ADODB parameter for each column, named "@" plus the column name. Each property
	 ''' calls CriaADODBAParameter on every read instead of keeping a result. Commands, where
	 ''' conditions and join conditions each receive the object produced by their own read.
	 ''' </summary>
	 <Global.System.Runtime.InteropServices.ComVisible(false)>Public Class Parameters 
		
		Public Shared ReadOnly Property NumDev_idm As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumDev_idm", SqlDbType.Int, 0)
			End Get
		End Property		
		Public Shared ReadOnly Property Item_idm As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Item_idm", SqlDbType.Int, 0)
			End Get
		End Property		
		Public Shared ReadOnly Property Empresa_idm As UAUADODB.Parameter
			Get
				' SmallInt here matches the Short type of the Empresa_idm property. The Int
				' parameters match the Integer properties, and the VarChar ones match the String
				' properties.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_idm", SqlDbType.SmallInt, 0)
			End Get
		End Property		
		Public Shared ReadOnly Property Obra_idm As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_idm", SqlDbType.VarChar, 5)
			End Get
		End Property		
		Public Shared ReadOnly Property CodInsProc_idm As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodInsProc_idm", SqlDbType.VarChar, 10)
			End Get
		End Property		
		''' <summary>
		''' The Double columns use the DataTypeEnum.adDouble overload, which takes two trailing
		''' numbers. Those numbers differ between QtdeDev_idm and Preco_idm, Total_idm and
		''' ValDiferenca_idm.
		''' </summary>
		Public Shared ReadOnly Property QtdeDev_idm As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeDev_idm", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property		
		Public Shared ReadOnly Property Preco_idm As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Preco_idm", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property		
		Public Shared ReadOnly Property Total_idm As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Total_idm", DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property		
		Public Shared ReadOnly Property NumProc_idm As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc_idm", SqlDbType.Int, 0)
			End Get
		End Property		
		Public Shared ReadOnly Property ValDiferenca_idm As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValDiferenca_idm", DataTypeEnum.adDouble, 30, 18)
			End Get
		End Property		
		
	End Class
	''' <summary>
	''' A COM-facing copy of the column names. ClassInterfaceType.None means no class interface is
	''' exposed, so COM clients reach these names only through the
	''' _ItensDevolucaoMaterialColumnNames interface. Each string returned equals the matching
	''' ColumnNames constant.
	''' </summary>
	<Global.System.Runtime.InteropServices.ClassInterface(Global.System.Runtime.InteropServices.ClassInterfaceType.None)>Public Class ItensDevolucaoMaterialColumnNames
	
	implements _ItensDevolucaoMaterialColumnNames 
		
	Public ReadOnly Property NumDev_idm() As String Implements _ItensDevolucaoMaterialColumnNames.NumDev_idm
		Get		
			Return "NumDev_idm"
		End Get
	End Property

	Public ReadOnly Property Item_idm() As String Implements _ItensDevolucaoMaterialColumnNames.Item_idm
		Get		
			Return "Item_idm"
		End Get
	End Property

	Public ReadOnly Property Empresa_idm() As String Implements _ItensDevolucaoMaterialColumnNames.Empresa_idm
		Get		
			Return "Empresa_idm"
		End Get
	End Property

	Public ReadOnly Property Obra_idm() As String Implements _ItensDevolucaoMaterialColumnNames.Obra_idm
		Get		
			Return "Obra_idm"
		End Get
	End Property

	Public ReadOnly Property CodInsProc_idm() As String Implements _ItensDevolucaoMaterialColumnNames.CodInsProc_idm
		Get		
			Return "CodInsProc_idm"
		End Get
	End Property

	Public ReadOnly Property QtdeDev_idm() As String Implements _ItensDevolucaoMaterialColumnNames.QtdeDev_idm
		Get		
			Return "QtdeDev_idm"
		End Get
	End Property

	Public ReadOnly Property Preco_idm() As String Implements _ItensDevolucaoMaterialColumnNames.Preco_idm
		Get		
			Return "Preco_idm"
		End Get
	End Property

	Public ReadOnly Property Total_idm() As String Implements _ItensDevolucaoMaterialColumnNames.Total_idm
		Get		
			Return "Total_idm"
		End Get
	End Property

	Public ReadOnly Property NumProc_idm() As String Implements _ItensDevolucaoMaterialColumnNames.NumProc_idm
		Get		
			Return "NumProc_idm"
		End Get
	End Property

	Public ReadOnly Property ValDiferenca_idm() As String Implements _ItensDevolucaoMaterialColumnNames.ValDiferenca_idm
		Get		
			Return "ValDiferenca_idm"
		End Get
	End Property

	''' <summary>
	''' The DispId values fix the dispatch identifiers that COM clients bind to, numbered 1 to 10 in
	''' column order. Renumbering or reusing them changes which name a late-bound caller receives.
	''' </summary>
	<Global.System.Runtime.InteropServices.ComVisible(true)> _
	Public Interface _ItensDevolucaoMaterialColumnNames

		<Global.System.Runtime.InteropServices.DispId(1)> ReadOnly Property NumDev_idm() As String
		<Global.System.Runtime.InteropServices.DispId(2)> ReadOnly Property Item_idm() As String
		<Global.System.Runtime.InteropServices.DispId(3)> ReadOnly Property Empresa_idm() As String
		<Global.System.Runtime.InteropServices.DispId(4)> ReadOnly Property Obra_idm() As String
		<Global.System.Runtime.InteropServices.DispId(5)> ReadOnly Property CodInsProc_idm() As String
		<Global.System.Runtime.InteropServices.DispId(6)> ReadOnly Property QtdeDev_idm() As String
		<Global.System.Runtime.InteropServices.DispId(7)> ReadOnly Property Preco_idm() As String
		<Global.System.Runtime.InteropServices.DispId(8)> ReadOnly Property Total_idm() As String
		<Global.System.Runtime.InteropServices.DispId(9)> ReadOnly Property NumProc_idm() As String
		<Global.System.Runtime.InteropServices.DispId(10)> ReadOnly Property ValDiferenca_idm() As String
	End Interface
	End Class
	''' <summary>
	''' Compile-time constants for .NET code, hidden from COM. These strings are the names passed to
	''' GetField, IsColumnNull, SetColumnNull and the where, aggregate and join conditions. They
	''' also match the strings returned by the COM class above, so a rename has to be made in both.
	''' </summary>
	<Global.System.Runtime.InteropServices.ComVisible(false)>Public Class ColumnNames
	
		 Public Const NumDev_idm As String = "NumDev_idm"
		 Public Const Item_idm As String = "Item_idm"
		 Public Const Empresa_idm As String = "Empresa_idm"
		 Public Const Obra_idm As String = "Obra_idm"
		 Public Const CodInsProc_idm As String = "CodInsProc_idm"
		 Public Const QtdeDev_idm As String = "QtdeDev_idm"
		 Public Const Preco_idm As String = "Preco_idm"
		 Public Const Total_idm As String = "Total_idm"
		 Public Const NumProc_idm As String = "NumProc_idm"
		 Public Const ValDiferenca_idm As String = "ValDiferenca_idm"

	End Class
	''' <summary>
	''' Holds one UAUADODB.Field reference per column for this entity. The typed properties pass
	''' these slots to GetField along with the column name.
	''' </summary>
	Private Class MyFields
		
		Private _NumDev_idm As UAUADODB.Field
		
		Private _Item_idm As UAUADODB.Field
		
		Private _Empresa_idm As UAUADODB.Field
		
		Private _Obra_idm As UAUADODB.Field
		
		Private _CodInsProc_idm As UAUADODB.Field
		
		Private _QtdeDev_idm As UAUADODB.Field
		
		Private _Preco_idm As UAUADODB.Field
		
		Private _Total_idm As UAUADODB.Field
		
		Private _NumProc_idm As UAUADODB.Field
		
		Private _ValDiferenca_idm As UAUADODB.Field
		
		
		Public Property NumDev_idm() As UAUADODB.Field
			Get
				Return _NumDev_idm
			End Get
			Set(Byval value As UAUADODB.Field)
				_NumDev_idm = value
			End Set
		End Property
		
		Public Property Item_idm() As UAUADODB.Field
			Get
				Return _Item_idm
			End Get
			Set(Byval value As UAUADODB.Field)
				_Item_idm = value
			End Set
		End Property
		
		Public Property Empresa_idm() As UAUADODB.Field
			Get
				Return _Empresa_idm
			End Get
			Set(Byval value As UAUADODB.Field)
				_Empresa_idm = value
			End Set
		End Property
		
		Public Property Obra_idm() As UAUADODB.Field
			Get
				Return _Obra_idm
			End Get
			Set(Byval value As UAUADODB.Field)
				_Obra_idm = value
			End Set
		End Property
		
		Public Property CodInsProc_idm() As UAUADODB.Field
			Get
				Return _CodInsProc_idm
			End Get
			Set(Byval value As UAUADODB.Field)
				_CodInsProc_idm = value
			End Set
		End Property
		
		Public Property QtdeDev_idm() As UAUADODB.Field
			Get
				Return _QtdeDev_idm
			End Get
			Set(Byval value As UAUADODB.Field)
				_QtdeDev_idm = value
			End Set
		End Property
		
		Public Property Preco_idm() As UAUADODB.Field
			Get
				Return _Preco_idm
			End Get
			Set(Byval value As UAUADODB.Field)
				_Preco_idm = value
			End Set
		End Property
		
		Public Property Total_idm() As UAUADODB.Field
			Get
				Return _Total_idm
			End Get
			Set(Byval value As UAUADODB.Field)
				_Total_idm = value
			End Set
		End Property
		
		Public Property NumProc_idm() As UAUADODB.Field
			Get
				Return _NumProc_idm
			End Get
			Set(Byval value As UAUADODB.Field)
				_NumProc_idm = value
			End Set
		End Property
		
		Public Property ValDiferenca_idm() As UAUADODB.Field
			Get
				Return _ValDiferenca_idm
			End Get
			Set(Byval value As UAUADODB.Field)
				_ValDiferenca_idm = value
			End Set
		End Property
		
	End Class
			
	''' <summary>
	''' Builds equality conditions on this entity's query. Each column property creates its
	''' WhereParameter on first access through TearOff and keeps it, so touching Where.Obra_idm
	''' twice registers only one condition. WhereClauseReset clears what was kept and flushes the
	''' query's where parameters.
	''' </summary>
	<Global.System.Runtime.InteropServices.ComVisible(false)>Public Class WhereClause
		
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
				
		Public ReadOnly Property NumDev_idm() As WhereParameter
			Get
				If _NumDev_idm_W Is Nothing Then
					_NumDev_idm_W = TearOff.NumDev_idm
				End If
				Return _NumDev_idm_W
			End Get
		End Property
	
		Public ReadOnly Property Item_idm() As WhereParameter
			Get
				If _Item_idm_W Is Nothing Then
					_Item_idm_W = TearOff.Item_idm
				End If
				Return _Item_idm_W
			End Get
		End Property
	
		Public ReadOnly Property Empresa_idm() As WhereParameter
			Get
				If _Empresa_idm_W Is Nothing Then
					_Empresa_idm_W = TearOff.Empresa_idm
				End If
				Return _Empresa_idm_W
			End Get
		End Property
	
		Public ReadOnly Property Obra_idm() As WhereParameter
			Get
				If _Obra_idm_W Is Nothing Then
					_Obra_idm_W = TearOff.Obra_idm
				End If
				Return _Obra_idm_W
			End Get
		End Property
	
		Public ReadOnly Property CodInsProc_idm() As WhereParameter
			Get
				If _CodInsProc_idm_W Is Nothing Then
					_CodInsProc_idm_W = TearOff.CodInsProc_idm
				End If
				Return _CodInsProc_idm_W
			End Get
		End Property
	
		Public ReadOnly Property QtdeDev_idm() As WhereParameter
			Get
				If _QtdeDev_idm_W Is Nothing Then
					_QtdeDev_idm_W = TearOff.QtdeDev_idm
				End If
				Return _QtdeDev_idm_W
			End Get
		End Property
	
		Public ReadOnly Property Preco_idm() As WhereParameter
			Get
				If _Preco_idm_W Is Nothing Then
					_Preco_idm_W = TearOff.Preco_idm
				End If
				Return _Preco_idm_W
			End Get
		End Property
	
		Public ReadOnly Property Total_idm() As WhereParameter
			Get
				If _Total_idm_W Is Nothing Then
					_Total_idm_W = TearOff.Total_idm
				End If
				Return _Total_idm_W
			End Get
		End Property
	
		Public ReadOnly Property NumProc_idm() As WhereParameter
			Get
				If _NumProc_idm_W Is Nothing Then
					_NumProc_idm_W = TearOff.NumProc_idm
				End If
				Return _NumProc_idm_W
			End Get
		End Property
	
		Public ReadOnly Property ValDiferenca_idm() As WhereParameter
			Get
				If _ValDiferenca_idm_W Is Nothing Then
					_ValDiferenca_idm_W = TearOff.ValDiferenca_idm
				End If
				Return _ValDiferenca_idm_W
			End Get
		End Property
	
		Public Sub WhereClauseReset()
		
			_NumDev_idm_W = Nothing
			_Item_idm_W = Nothing
			_Empresa_idm_W = Nothing
			_Obra_idm_W = Nothing
			_CodInsProc_idm_W = Nothing
			_QtdeDev_idm_W = Nothing
			_Preco_idm_W = Nothing
			_Total_idm_W = Nothing
			_NumProc_idm_W = Nothing
			_ValDiferenca_idm_W = Nothing
			' Flushing the query matters as much as clearing the fields. Clearing only the fields
			' would leave the old conditions registered while the next access adds new ones next
			' to them.
			Me._entity.Query.FlushWhereParameters()
	
		End Sub

		Private _NumDev_idm_W As WhereParameter = Nothing
		
		Private _Item_idm_W As WhereParameter = Nothing
		
		Private _Empresa_idm_W As WhereParameter = Nothing
		
		Private _Obra_idm_W As WhereParameter = Nothing
		
		Private _CodInsProc_idm_W As WhereParameter = Nothing
		
		Private _QtdeDev_idm_W As WhereParameter = Nothing
		
		Private _Preco_idm_W As WhereParameter = Nothing
		
		Private _Total_idm_W As WhereParameter = Nothing
		
		Private _NumProc_idm_W As WhereParameter = Nothing
		
		Private _ValDiferenca_idm_W As WhereParameter = Nothing
		
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Unlike the cached properties of WhereClause, each read here creates and registers a new
		''' WhereParameter. Reading TearOff.Obra_idm twice therefore adds two separate conditions on
		''' Obra_idm to the query.
		''' </summary>
		<Global.System.Runtime.InteropServices.ComVisible(false)>Public Class TearOffWhereParameter
	
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
		
			Public ReadOnly Property NumDev_idm() As WhereParameter
				Get
					' The operand starts as Equal. The same object is passed to AddWhereParemeter
					' under this entity's QuerySource and then returned to the caller.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumDev_idm, Parameters.NumDev_idm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_idm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_idm, Parameters.Item_idm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_idm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_idm, Parameters.Empresa_idm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_idm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_idm, Parameters.Obra_idm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodInsProc_idm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodInsProc_idm, Parameters.CodInsProc_idm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeDev_idm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeDev_idm, Parameters.QtdeDev_idm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Preco_idm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Preco_idm, Parameters.Preco_idm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Total_idm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Total_idm, Parameters.Total_idm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_idm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_idm, Parameters.NumProc_idm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDiferenca_idm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValDiferenca_idm, Parameters.ValDiferenca_idm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	End Class
	
	''' <summary>
	''' The same lazy, cached pattern as WhereClause, for aggregate parameters. AggregateClauseReset
	''' clears what was kept and flushes the query's aggregate parameters, so the next access
	''' registers afresh.
	''' </summary>
	<Global.System.Runtime.InteropServices.ComVisible(false)>Public Class AggregateClause
	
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
	
		Public ReadOnly Property NumDev_idm() As AggregateParameter
			Get
				If _NumDev_idm_W Is Nothing Then
					_NumDev_idm_W = TearOff.NumDev_idm
				End If
				Return _NumDev_idm_W
			End Get
		End Property
	
		Public ReadOnly Property Item_idm() As AggregateParameter
			Get
				If _Item_idm_W Is Nothing Then
					_Item_idm_W = TearOff.Item_idm
				End If
				Return _Item_idm_W
			End Get
		End Property
	
		Public ReadOnly Property Empresa_idm() As AggregateParameter
			Get
				If _Empresa_idm_W Is Nothing Then
					_Empresa_idm_W = TearOff.Empresa_idm
				End If
				Return _Empresa_idm_W
			End Get
		End Property
	
		Public ReadOnly Property Obra_idm() As AggregateParameter
			Get
				If _Obra_idm_W Is Nothing Then
					_Obra_idm_W = TearOff.Obra_idm
				End If
				Return _Obra_idm_W
			End Get
		End Property
	
		Public ReadOnly Property CodInsProc_idm() As AggregateParameter
			Get
				If _CodInsProc_idm_W Is Nothing Then
					_CodInsProc_idm_W = TearOff.CodInsProc_idm
				End If
				Return _CodInsProc_idm_W
			End Get
		End Property
	
		Public ReadOnly Property QtdeDev_idm() As AggregateParameter
			Get
				If _QtdeDev_idm_W Is Nothing Then
					_QtdeDev_idm_W = TearOff.QtdeDev_idm
				End If
				Return _QtdeDev_idm_W
			End Get
		End Property
	
		Public ReadOnly Property Preco_idm() As AggregateParameter
			Get
				If _Preco_idm_W Is Nothing Then
					_Preco_idm_W = TearOff.Preco_idm
				End If
				Return _Preco_idm_W
			End Get
		End Property
	
		Public ReadOnly Property Total_idm() As AggregateParameter
			Get
				If _Total_idm_W Is Nothing Then
					_Total_idm_W = TearOff.Total_idm
				End If
				Return _Total_idm_W
			End Get
		End Property
	
		Public ReadOnly Property NumProc_idm() As AggregateParameter
			Get
				If _NumProc_idm_W Is Nothing Then
					_NumProc_idm_W = TearOff.NumProc_idm
				End If
				Return _NumProc_idm_W
			End Get
		End Property
	
		Public ReadOnly Property ValDiferenca_idm() As AggregateParameter
			Get
				If _ValDiferenca_idm_W Is Nothing Then
					_ValDiferenca_idm_W = TearOff.ValDiferenca_idm
				End If
				Return _ValDiferenca_idm_W
			End Get
		End Property
	

		Public Sub AggregateClauseReset()
		
			_NumDev_idm_W = Nothing
			_Item_idm_W = Nothing
			_Empresa_idm_W = Nothing
			_Obra_idm_W = Nothing
			_CodInsProc_idm_W = Nothing
			_QtdeDev_idm_W = Nothing
			_Preco_idm_W = Nothing
			_Total_idm_W = Nothing
			_NumProc_idm_W = Nothing
			_ValDiferenca_idm_W = Nothing
			Me._entity.Query.FlushAggregateParameters()
	
		End Sub						
	
		Private _NumDev_idm_W As AggregateParameter = Nothing
		
		Private _Item_idm_W As AggregateParameter = Nothing
		
		Private _Empresa_idm_W As AggregateParameter = Nothing
		
		Private _Obra_idm_W As AggregateParameter = Nothing
		
		Private _CodInsProc_idm_W As AggregateParameter = Nothing
		
		Private _QtdeDev_idm_W As AggregateParameter = Nothing
		
		Private _Preco_idm_W As AggregateParameter = Nothing
		
		Private _Total_idm_W As AggregateParameter = Nothing
		
		Private _NumProc_idm_W As AggregateParameter = Nothing
		
		Private _ValDiferenca_idm_W As AggregateParameter = Nothing
		
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' Each read creates a new AggregateParameter for the column and registers it through
		''' AddAggregateParameter. Unlike the where registration, that call is not given the
		''' QuerySource.
		''' </summary>
		<Global.System.Runtime.InteropServices.ComVisible(false)>Public Class TearOffAggregateParameter
	
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
		
			Public ReadOnly Property NumDev_idm() As AggregateParameter
       	  		Get
       	  			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumDev_idm, Parameters.NumDev_idm)
       	  			Me._clause._entity.Query.AddAggregateParameter(where)
       	  			Return where
       	  		End Get
       	  	End Property

			Public ReadOnly Property Item_idm() As AggregateParameter
       	  		Get
       	  			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_idm, Parameters.Item_idm)
       	  			Me._clause._entity.Query.AddAggregateParameter(where)
       	  			Return where
       	  		End Get
       	  	End Property

			Public ReadOnly Property Empresa_idm() As AggregateParameter
       	  		Get
       	  			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_idm, Parameters.Empresa_idm)
       	  			Me._clause._entity.Query.AddAggregateParameter(where)
       	  			Return where
       	  		End Get
       	  	End Property

			Public ReadOnly Property Obra_idm() As AggregateParameter
       	  		Get
       	  			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_idm, Parameters.Obra_idm)
       	  			Me._clause._entity.Query.AddAggregateParameter(where)
       	  			Return where
       	  		End Get
       	  	End Property

			Public ReadOnly Property CodInsProc_idm() As AggregateParameter
       	  		Get
       	  			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodInsProc_idm, Parameters.CodInsProc_idm)
       	  			Me._clause._entity.Query.AddAggregateParameter(where)
       	  			Return where
       	  		End Get
       	  	End Property

			Public ReadOnly Property QtdeDev_idm() As AggregateParameter
       	  		Get
       	  			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeDev_idm, Parameters.QtdeDev_idm)
       	  			Me._clause._entity.Query.AddAggregateParameter(where)
       	  			Return where
       	  		End Get
       	  	End Property

			Public ReadOnly Property Preco_idm() As AggregateParameter
       	  		Get
       	  			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Preco_idm, Parameters.Preco_idm)
       	  			Me._clause._entity.Query.AddAggregateParameter(where)
       	  			Return where
       	  		End Get
       	  	End Property

			Public ReadOnly Property Total_idm() As AggregateParameter
       	  		Get
       	  			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Total_idm, Parameters.Total_idm)
       	  			Me._clause._entity.Query.AddAggregateParameter(where)
       	  			Return where
       	  		End Get
       	  	End Property

			Public ReadOnly Property NumProc_idm() As AggregateParameter
       	  		Get
       	  			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_idm, Parameters.NumProc_idm)
       	  			Me._clause._entity.Query.AddAggregateParameter(where)
       	  			Return where
       	  		End Get
       	  	End Property

			Public ReadOnly Property ValDiferenca_idm() As AggregateParameter
       	  		Get
       	  			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValDiferenca_idm, Parameters.ValDiferenca_idm)
       	  			Me._clause._entity.Query.AddAggregateParameter(where)
       	  			Return where
       	  		End Get
       	  	End Property


			Private _clause as AggregateClause
		End Class
	End Class		

	''' <summary>
	''' Wraps one JoinParameter and exposes its join conditions per column. The conditions live in
	''' the JoinParameter's JoinConditions dictionary, keyed by name. The per-column fields here
	''' only hold what that dictionary returned.
	''' </summary>
	<Global.System.Runtime.InteropServices.ComVisible(false)>Public Class JoinClause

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
		
		Public Sub AddResultColumn(ByVal ColumnName as String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Empties the dictionary and the cached conditions together. Clearing only the dictionary
		''' would let a cached property keep returning a condition that is no longer in it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_NumDev_idm_J = Nothing
			_Item_idm_J = Nothing
			_Empresa_idm_J = Nothing
			_Obra_idm_J = Nothing
			_CodInsProc_idm_J = Nothing
			_QtdeDev_idm_J = Nothing
			_Preco_idm_J = Nothing
			_Total_idm_J = Nothing
			_NumProc_idm_J = Nothing
			_ValDiferenca_idm_J = Nothing
		End Sub
		
		
		''' <summary>
		''' Gets or creates a condition keyed by column name. Example: Parameters.Item_idm with a
		''' FromJoinClause whose JoinedAlias is d gives the key [d].[Item_idm]. With Nothing it
		''' gives Item_idm, the same key the Item_idm property uses, so both routes then share one
		''' condition.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional Operand As Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim jCondition As JoinCondition
			Dim parameterName as String
			
			If FromJoinClause Is Nothing Then
				parameterName = ColumnParameter.Name.Replace("@", "")
			Else
				parameterName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			
			' When the key already exists, the stored condition is returned unchanged and the
			' Operand argument is ignored. To change an existing condition's operand, work on the
			' returned object.
			If _joinparameter.JoinConditions.ContainsKey(parameterName) Then
				jCondition = _joinparameter.JoinConditions(parameterName)
			Else
				jCondition = New JoinCondition(parameterName, ColumnParameter, "", Operand, false, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jCondition)
			End If
	
			Return jCondition
		End Function
		
		
		''' <summary>
		''' Cached per JoinClause instance. JoinsProxy creates a new JoinClause on each indexer
		''' read, so this cache starts empty each time. TearOff looks in JoinConditions first, so
		''' the stored condition is still what comes back.
		''' </summary>
		Public ReadOnly Property NumDev_idm() As JoinCondition
			Get
				If _NumDev_idm_J is Nothing Then
					_NumDev_idm_J = TearOff.NumDev_idm
				End If
				Return _NumDev_idm_J
			End Get
		End Property
		
		Public ReadOnly Property Item_idm() As JoinCondition
			Get
				If _Item_idm_J is Nothing Then
					_Item_idm_J = TearOff.Item_idm
				End If
				Return _Item_idm_J
			End Get
		End Property
		
		Public ReadOnly Property Empresa_idm() As JoinCondition
			Get
				If _Empresa_idm_J is Nothing Then
					_Empresa_idm_J = TearOff.Empresa_idm
				End If
				Return _Empresa_idm_J
			End Get
		End Property
		
		Public ReadOnly Property Obra_idm() As JoinCondition
			Get
				If _Obra_idm_J is Nothing Then
					_Obra_idm_J = TearOff.Obra_idm
				End If
				Return _Obra_idm_J
			End Get
		End Property
		
		Public ReadOnly Property CodInsProc_idm() As JoinCondition
			Get
				If _CodInsProc_idm_J is Nothing Then
					_CodInsProc_idm_J = TearOff.CodInsProc_idm
				End If
				Return _CodInsProc_idm_J
			End Get
		End Property
		
		Public ReadOnly Property QtdeDev_idm() As JoinCondition
			Get
				If _QtdeDev_idm_J is Nothing Then
					_QtdeDev_idm_J = TearOff.QtdeDev_idm
				End If
				Return _QtdeDev_idm_J
			End Get
		End Property
		
		Public ReadOnly Property Preco_idm() As JoinCondition
			Get
				If _Preco_idm_J is Nothing Then
					_Preco_idm_J = TearOff.Preco_idm
				End If
				Return _Preco_idm_J
			End Get
		End Property
		
		Public ReadOnly Property Total_idm() As JoinCondition
			Get
				If _Total_idm_J is Nothing Then
					_Total_idm_J = TearOff.Total_idm
				End If
				Return _Total_idm_J
			End Get
		End Property
		
		Public ReadOnly Property NumProc_idm() As JoinCondition
			Get
				If _NumProc_idm_J is Nothing Then
					_NumProc_idm_J = TearOff.NumProc_idm
				End If
				Return _NumProc_idm_J
			End Get
		End Property
		
		Public ReadOnly Property ValDiferenca_idm() As JoinCondition
			Get
				If _ValDiferenca_idm_J is Nothing Then
					_ValDiferenca_idm_J = TearOff.ValDiferenca_idm
				End If
				Return _ValDiferenca_idm_J
			End Get
		End Property
		

		Private _NumDev_idm_J As JoinCondition = Nothing
		Private _Item_idm_J As JoinCondition = Nothing
		Private _Empresa_idm_J As JoinCondition = Nothing
		Private _Obra_idm_J As JoinCondition = Nothing
		Private _CodInsProc_idm_J As JoinCondition = Nothing
		Private _QtdeDev_idm_J As JoinCondition = Nothing
		Private _Preco_idm_J As JoinCondition = Nothing
		Private _Total_idm_J As JoinCondition = Nothing
		Private _NumProc_idm_J As JoinCondition = Nothing
		Private _ValDiferenca_idm_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Gets or creates each column's condition. An entry already under the bare column name is
		''' returned. Otherwise a new Equal condition with ItensDevolucaoMaterial as its last
		''' argument is created and passed to the JoinParameter's AddJoinCondition.
		''' </summary>
		<Global.System.Runtime.InteropServices.ComVisible(false)>Public Class TearOffJoinParameter
	
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
			
			Public ReadOnly Property NumDev_idm() As JoinCondition
				Get
				
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumDev_idm) Then
						where = _clause.JoinConditions(ColumnNames.NumDev_idm)
					Else
						where = New JoinCondition(ColumnNames.NumDev_idm, Parameters.NumDev_idm, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "ItensDevolucaoMaterial")
						_clause.AddJoinCondition(where)
					End If
			
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_idm() As JoinCondition
				Get
				
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.Item_idm) Then
						where = _clause.JoinConditions(ColumnNames.Item_idm)
					Else
						where = New JoinCondition(ColumnNames.Item_idm, Parameters.Item_idm, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "ItensDevolucaoMaterial")
						_clause.AddJoinCondition(where)
					End If
			
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_idm() As JoinCondition
				Get
				
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_idm) Then
						where = _clause.JoinConditions(ColumnNames.Empresa_idm)
					Else
						where = New JoinCondition(ColumnNames.Empresa_idm, Parameters.Empresa_idm, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "ItensDevolucaoMaterial")
						_clause.AddJoinCondition(where)
					End If
			
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_idm() As JoinCondition
				Get
				
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_idm) Then
						where = _clause.JoinConditions(ColumnNames.Obra_idm)
					Else
						where = New JoinCondition(ColumnNames.Obra_idm, Parameters.Obra_idm, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "ItensDevolucaoMaterial")
						_clause.AddJoinCondition(where)
					End If
			
					Return where
				End Get
			End Property

			Public ReadOnly Property CodInsProc_idm() As JoinCondition
				Get
				
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodInsProc_idm) Then
						where = _clause.JoinConditions(ColumnNames.CodInsProc_idm)
					Else
						where = New JoinCondition(ColumnNames.CodInsProc_idm, Parameters.CodInsProc_idm, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "ItensDevolucaoMaterial")
						_clause.AddJoinCondition(where)
					End If
			
					Return where
				End Get
			End Property

			Public ReadOnly Property QtdeDev_idm() As JoinCondition
				Get
				
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.QtdeDev_idm) Then
						where = _clause.JoinConditions(ColumnNames.QtdeDev_idm)
					Else
						where = New JoinCondition(ColumnNames.QtdeDev_idm, Parameters.QtdeDev_idm, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "ItensDevolucaoMaterial")
						_clause.AddJoinCondition(where)
					End If
			
					Return where
				End Get
			End Property

			Public ReadOnly Property Preco_idm() As JoinCondition
				Get
				
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.Preco_idm) Then
						where = _clause.JoinConditions(ColumnNames.Preco_idm)
					Else
						where = New JoinCondition(ColumnNames.Preco_idm, Parameters.Preco_idm, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "ItensDevolucaoMaterial")
						_clause.AddJoinCondition(where)
					End If
			
					Return where
				End Get
			End Property

			Public ReadOnly Property Total_idm() As JoinCondition
				Get
				
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.Total_idm) Then
						where = _clause.JoinConditions(ColumnNames.Total_idm)
					Else
						where = New JoinCondition(ColumnNames.Total_idm, Parameters.Total_idm, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "ItensDevolucaoMaterial")
						_clause.AddJoinCondition(where)
					End If
			
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_idm() As JoinCondition
				Get
				
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumProc_idm) Then
						where = _clause.JoinConditions(ColumnNames.NumProc_idm)
					Else
						where = New JoinCondition(ColumnNames.NumProc_idm, Parameters.NumProc_idm, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "ItensDevolucaoMaterial")
						_clause.AddJoinCondition(where)
					End If
			
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDiferenca_idm() As JoinCondition
				Get
				
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.ValDiferenca_idm) Then
						where = _clause.JoinConditions(ColumnNames.ValDiferenca_idm)
					Else
						where = New JoinCondition(ColumnNames.ValDiferenca_idm, Parameters.ValDiferenca_idm, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "ItensDevolucaoMaterial")
						_clause.AddJoinCondition(where)
					End If
			
					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
	End Class

	<Global.System.Runtime.InteropServices.ComVisible(false)>Public Class JoinsProxy
		Inherits ListJoinsParameter
		''' <summary>
		''' Reads a join by alias. A known alias yields a new JoinClause over the stored
		''' JoinParameter, and an unknown alias yields Nothing, so callers test the result before
		''' using its column properties.
		''' </summary>
		Default Public Overloads ReadOnly Property [Item](ByVal JoinedAlias as String) As JoinClause
			Get
				If (Me.Contains(JoinedAlias)) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
End Class
