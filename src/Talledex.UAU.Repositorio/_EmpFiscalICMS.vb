' Maps rows of the EmpFiscalICMS table onto an ADO recordset-backed entity. Each of the seven
' columns is exposed as a typed property and as a string property, where an empty string stands
' for database null. Loading runs text SQL built from the table name, and the key predicate is
' supplied by the base class. Insert, update and delete commands take their parameters from the
' nested Parameters class in one fixed order. The Where, Aggregate and Joins builders are created
' lazily per entity, register their conditions on the base Query object and cache each per-column
' condition until reset. The Info-based AddNew, Insert, Alter and Delete methods check required
' fields first and keep the loaded recordset in step with the key.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Public MustInherit Class _EmpFiscalICMS
	Inherits SqlClientEntity

	Public Sub New() 
		' QuerySource is the table name placed into every SQL text below, so it has to be set
		' before any load or command is built.
		Me.QuerySource = "EmpFiscalICMS"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	Public Overloads Function LoadAll() As Boolean
	
		Dim parameters As ListDictionary = Nothing
    
		' Selects every row and column with no filter; parameters stays Nothing because the
		' statement has no placeholders.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
		
	End Function

	''' <summary>
	''' Loads the row matching the composite key of date and company. The text is the parameter
	''' declarations from CriaDeclaracaoParametros, then the SELECT up to "WHERE ", then the key
	''' predicate from GetWherePrimaryKey.
	''' </summary>
	Public Overridable Overloads Function LoadByPrimaryKey(Data_efisc As DateTime, Empresa_efisc As Int16) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim _WhereString As String = ""
		' Both key values go into one ListDictionary, Empresa_efisc first and Data_efisc second,
		' and that dictionary is used both for the declarations and for LoadFromSql.
		parameters.Add(_EmpFiscalICMS.Parameters.Empresa_efisc, Empresa_efisc)
		parameters.Add(_EmpFiscalICMS.Parameters.Data_efisc, Data_efisc)
		Dim _SqlStr As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		_SqlStr += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _WhereString
		' The key predicate is fetched after the SELECT text is built, and it joins the statement
		' only through the concatenation passed to LoadFromSql. _WhereString is still empty when
		' it is first concatenated.
		_WhereString = MyBase.GetWherePrimaryKey
		Return MyBase.LoadFromSql(_SqlStr + _WhereString, parameters, CommandTypeEnum.adCmdText)

	End Function

	Private m_EmpFiscalICMSColumnNames As EmpFiscalICMSColumnNames = Nothing
	Public Function ColumnNamesCOM() As EmpFiscalICMSColumnNames
		' Creates the COM-visible column-name object on the first call and returns that same
		' instance on every later call.
		If m_EmpFiscalICMSColumnNames Is Nothing Then m_EmpFiscalICMSColumnNames = New EmpFiscalICMSColumnNames()
		Return m_EmpFiscalICMSColumnNames
	End Function

	Public Overridable Property Empresa_efisc As Int16
		Get
			' Each typed accessor passes the base class both its slot in fields and the literal
			' column name. It converts through the Get or Set helper that matches the property
			' type.
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_efisc, "Empresa_efisc"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_efisc, "Empresa_efisc"), value)
		End Set
	End Property

	Public Overridable Property Data_efisc As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Data_efisc, "Data_efisc"))
		End Get
		Set(ByVal Value As DateTime)
			' Data_efisc is part of the key, so setting it changes which row a later key search or
			' key predicate refers to.
			MyBase.SetDateTime(MyBase.GetField(fields.Data_efisc, "Data_efisc"), value)
		End Set
	End Property

	Public Overridable Property ContribuinteICMS_efisc As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.ContribuinteICMS_efisc, "ContribuinteICMS_efisc"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.ContribuinteICMS_efisc, "ContribuinteICMS_efisc"), value)
		End Set
	End Property

	Public Overridable Property PossuiBeneficioICMS_efisc As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.PossuiBeneficioICMS_efisc, "PossuiBeneficioICMS_efisc"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.PossuiBeneficioICMS_efisc, "PossuiBeneficioICMS_efisc"), value)
		End Set
	End Property

	Public Overridable Property AliquotaICMSFixa_efisc As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.AliquotaICMSFixa_efisc, "AliquotaICMSFixa_efisc"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.AliquotaICMSFixa_efisc, "AliquotaICMSFixa_efisc"), value)
		End Set
	End Property

	Public Overridable Property UsrCad_efisc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_efisc, "UsrCad_efisc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_efisc, "UsrCad_efisc"), value)
		End Set
	End Property

	Public Overridable Property DataCad_efisc As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_efisc, "DataCad_efisc"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_efisc, "DataCad_efisc"), value)
		End Set
	End Property

	Public Overridable Property s_Empresa_efisc As String
		Get
			' Reading gives String.Empty when the column is null, otherwise the base helper's text
			' form. Setting String.Empty marks the column null, and so does Nothing, because VB
			' string equality treats Nothing as empty. Other text is parsed by SetShortAsString
			' and stored through Empresa_efisc. Example: after s_Empresa_efisc = "", reading
			' s_Empresa_efisc returns "".
			If MyBase.IsColumnNull("Empresa_efisc") Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_efisc, "Empresa_efisc"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Empresa_efisc")
			Else
				Me.Empresa_efisc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Data_efisc As String
		Get
			If MyBase.IsColumnNull("Data_efisc") Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_efisc, "Data_efisc"))
		End Get
		Set(ByVal Value As String)
			' Non-empty text is parsed by SetDateTimeAsString and then assigned through
			' Data_efisc, so the key date can be set from text. An empty string nulls the key
			' column instead.
			If String.Empty = value Then
				MyBase.SetColumnNull("Data_efisc")
			Else
				Me.Data_efisc = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ContribuinteICMS_efisc As String
		Get
			If MyBase.IsColumnNull("ContribuinteICMS_efisc") Then
				Return String.Empty
			End If
			Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ContribuinteICMS_efisc, "ContribuinteICMS_efisc"))
		End Get
		Set(ByVal Value As String)
			' The two boolean columns use the same rule: an empty string means null, and other
			' text is converted by SetBooleanAsString before the typed setter runs.
			If String.Empty = value Then
				MyBase.SetColumnNull("ContribuinteICMS_efisc")
			Else
				Me.ContribuinteICMS_efisc = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PossuiBeneficioICMS_efisc As String
		Get
			If MyBase.IsColumnNull("PossuiBeneficioICMS_efisc") Then
				Return String.Empty
			End If
			Return MyBase.GetBooleanAsString(MyBase.GetField(fields.PossuiBeneficioICMS_efisc, "PossuiBeneficioICMS_efisc"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("PossuiBeneficioICMS_efisc")
			Else
				Me.PossuiBeneficioICMS_efisc = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_AliquotaICMSFixa_efisc As String
		Get
			If MyBase.IsColumnNull("AliquotaICMSFixa_efisc") Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(fields.AliquotaICMSFixa_efisc, "AliquotaICMSFixa_efisc"))
		End Get
		Set(ByVal Value As String)
			' Empty text nulls the rate column. Other text goes through SetDoubleAsString and then
			' through AliquotaICMSFixa_efisc.
			If String.Empty = value Then
				MyBase.SetColumnNull("AliquotaICMSFixa_efisc")
			Else
				Me.AliquotaICMSFixa_efisc = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_efisc As String
		Get
			If MyBase.IsColumnNull("UsrCad_efisc") Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_efisc, "UsrCad_efisc"))
		End Get
		Set(ByVal Value As String)
			' Because "" is treated as null here, an empty user string cannot be stored through
			' this property; it always becomes a null column.
			If String.Empty = value Then
				MyBase.SetColumnNull("UsrCad_efisc")
			Else
				Me.UsrCad_efisc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_efisc As String
		Get
			If MyBase.IsColumnNull("DataCad_efisc") Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_efisc, "DataCad_efisc"))
		End Get
		Set(ByVal Value As String)
			' Same rule for the registration date: an empty string nulls the column, and other
			' text is parsed as a date.
			If String.Empty = value Then
				MyBase.SetColumnNull("DataCad_efisc")
			Else
				Me.DataCad_efisc = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

#Region "Where Clause"
    Private _whereClause As WhereClause = Nothing
    Public ReadOnly Property Where() As WhereClause
        Get
            ' The WhereClause is bound to this entity on first use. The same instance is returned
            ' afterwards, so its cached per-column conditions persist until WhereClauseReset.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
#End Region

	Private _aggregateClause As AggregateClause = Nothing
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			' Built once per entity like Where, so cached aggregate parameters are shared by every
			' caller until AggregateClauseReset.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If			
			Return _aggregateClause
		End Get
	End Property


	''' <summary>
	''' Builds the INSERT from the parameter list itself. Each name loses its "@" to become a
	''' bracketed column and adds one "?" placeholder, so columns and values stay positional. The
	''' trailing commas are dropped with ToString(0, Length - 1); CreateParameters always appends
	''' seven parameters, so neither builder is empty there. Example: INSERT INTO [EmpFiscalICMS]
	''' ([Empresa_efisc],[Data_efisc],...,[DataCad_efisc]) VALUES (?,?,?,?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
    Dim cmdIns As New CommandClass()
    Dim strSql As New StringBuilder()
    Dim strValues As New StringBuilder()
    cmdIns.CommandType = CommandTypeEnum.adCmdText
    CreateParameters(cmdIns)
		For Each param As Parameter In cmdIns.Parameters
			strSql.Append("[" + param.Name.Replace("@", "") + "],")
			strValues.Append("?,")
		Next
    cmdIns.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSql.ToString(0, strSql.Length - 1), strValues.ToString(0, strValues.Length - 1))
    Return cmdIns
    
	End Function 

	''' <summary>
	''' Uses the same seven parameters in the same order as the insert. The statement text is
	''' produced by the base GetSQLUpdate from that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
    Dim cmdUp As New CommandClass()
    cmdUp.CommandType = CommandTypeEnum.adCmdText
    CreateParameters(cmdUp)

    cmdUp.CommandText = MyBase.GetSQLUpdate(cmdUp.Parameters)
    Return cmdUp
	End Function 

	''' <summary>
	''' Only the two key parameters are appended, company first and date second. Their declarations
	''' come before the DELETE, and the key predicate comes from GetWherePrimaryKey, as in
	''' LoadByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim strSQL As StringBuilder = New StringBuilder()
		Dim cmDel As New CommandClass()
		cmDel.CommandType = CommandTypeEnum.adCmdText

		cmDel.Parameters.Append(Parameters.Empresa_efisc)

		cmDel.Parameters.Append(Parameters.Data_efisc)

		cmDel.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmDel)

		cmDel.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmDel
	End Function	

	''' <summary>
	''' This order fixes the column order and the matching placeholder positions of the INSERT, and
	''' it is the collection handed to GetSQLUpdate. Each Parameters property calls
	''' CriaADODBAParameter on every read, so each command receives its own parameter objects.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

    cmd.Parameters.Append(Parameters.Empresa_efisc)

    cmd.Parameters.Append(Parameters.Data_efisc)

    cmd.Parameters.Append(Parameters.ContribuinteICMS_efisc)

    cmd.Parameters.Append(Parameters.PossuiBeneficioICMS_efisc)

    cmd.Parameters.Append(Parameters.AliquotaICMSFixa_efisc)

    cmd.Parameters.Append(Parameters.UsrCad_efisc)

    cmd.Parameters.Append(Parameters.DataCad_efisc)
	End Sub 

	''' <summary>
	''' Returns the two columns of the composite key to the base class, date first and company
	''' second.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
    Return New String(){"Data_efisc","Empresa_efisc"}
	End Function

#Region "MOVIMENTACAO"
    ''' <summary>
    ''' Positions the cursor by walking from the first row, so the cost grows with Index. If Index
    ''' is RowCount or more, it moves RowCount - 1 times and ends on the last row. If Index is zero
    ''' or negative, it stays on the first row. Example: with 3 rows, Item(2) moves twice to the
    ''' third row, and Item(5) moves twice, to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With RowCount zero, any Index of zero or more lands here. The loop bounds are 0 To -2,
        ' so no MoveNext runs and only Rewind happens.
        If Index >= Me.RowCount Then
            Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                MoveNext()
            Next
        ElseIf Index <= 0 Then
            Rewind()
        Else
            Rewind()
            For i As Integer = 0 To Index - 1
                MoveNext()
            Next
        End If
    End Sub
#End Region

#Region "JOIN Clauses"

	<ComVisible(False)>
    Public Class JoinClause
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = New TearOffJoinParameter(_joinparameter)
			End If
			Return _tearOff
		End Get
		End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and every cached _J field together. If the fields were left set,
        ''' the column properties would keep returning conditions that are no longer in the
        ''' dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_efisc_J = Nothing
            _Data_efisc_J = Nothing
            _ContribuinteICMS_efisc_J = Nothing
            _PossuiBeneficioICMS_efisc_J = Nothing
            _AliquotaICMSFixa_efisc_J = Nothing
            _UsrCad_efisc_J = Nothing
            _DataCad_efisc_J = Nothing
        End Sub

        ''' <summary>
        ''' The key is the bare column name when FromJoinClause is Nothing, otherwise
        ''' "[alias].[column]". Example: alias "F" with Parameters.Data_efisc gives
        ''' "[F].[Data_efisc]". An existing key returns its condition unchanged, and Operand is then
        ''' not applied. A call with Nothing shares keys with the TearOff properties, so it returns
        ''' the condition they created.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim _FromColumnName As String
            If FromJoinClause Is Nothing Then
                _FromColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                _FromColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            Dim _jc As JoinCondition
            If _joinparameter.JoinConditions.ContainsKey(_FromColumnName) Then
                _jc = _joinparameter.JoinConditions(_FromColumnName)
            Else
                _jc = New JoinCondition(_FromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(_jc)
            End If
            Return _jc
        End Function

		Private _Empresa_efisc_J As JoinCondition = Nothing
		Public ReadOnly Property Empresa_efisc As JoinCondition
		Get
			' The first read takes the condition from TearOff and caches it. TearOff also reuses
			' dictionary entries, so repeated reads never register a second condition for this
			' column.
			If  _Empresa_efisc_J Is Nothing Then
				_Empresa_efisc_J = TearOff.Empresa_efisc
			End If
			Return _Empresa_efisc_J			
		End Get
		End Property

		Private _Data_efisc_J As JoinCondition = Nothing
		Public ReadOnly Property Data_efisc As JoinCondition
		Get
			If  _Data_efisc_J Is Nothing Then
				_Data_efisc_J = TearOff.Data_efisc
			End If
			Return _Data_efisc_J			
		End Get
		End Property

		Private _ContribuinteICMS_efisc_J As JoinCondition = Nothing
		Public ReadOnly Property ContribuinteICMS_efisc As JoinCondition
		Get
			If  _ContribuinteICMS_efisc_J Is Nothing Then
				_ContribuinteICMS_efisc_J = TearOff.ContribuinteICMS_efisc
			End If
			Return _ContribuinteICMS_efisc_J			
		End Get
		End Property

		Private _PossuiBeneficioICMS_efisc_J As JoinCondition = Nothing
		Public ReadOnly Property PossuiBeneficioICMS_efisc As JoinCondition
		Get
			If  _PossuiBeneficioICMS_efisc_J Is Nothing Then
				_PossuiBeneficioICMS_efisc_J = TearOff.PossuiBeneficioICMS_efisc
			End If
			Return _PossuiBeneficioICMS_efisc_J			
		End Get
		End Property

		Private _AliquotaICMSFixa_efisc_J As JoinCondition = Nothing
		Public ReadOnly Property AliquotaICMSFixa_efisc As JoinCondition
		Get
			If  _AliquotaICMSFixa_efisc_J Is Nothing Then
				_AliquotaICMSFixa_efisc_J = TearOff.AliquotaICMSFixa_efisc
			End If
			Return _AliquotaICMSFixa_efisc_J			
		End Get
		End Property

		Private _UsrCad_efisc_J As JoinCondition = Nothing
		Public ReadOnly Property UsrCad_efisc As JoinCondition
		Get
			If  _UsrCad_efisc_J Is Nothing Then
				_UsrCad_efisc_J = TearOff.UsrCad_efisc
			End If
			Return _UsrCad_efisc_J			
		End Get
		End Property

		Private _DataCad_efisc_J As JoinCondition = Nothing
		Public ReadOnly Property DataCad_efisc As JoinCondition
		Get
			If  _DataCad_efisc_J Is Nothing Then
				_DataCad_efisc_J = TearOff.DataCad_efisc
			End If
			Return _DataCad_efisc_J			
		End Get
		End Property


		<ComVisible(False)>
		Public Class TearOffJoinParameter
	
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_efisc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("Empresa_efisc") Then
					where = Me._clause.JoinConditions("Empresa_efisc")
				Else
					' The column name string is also the dictionary key checked above, so it must
					' stay identical to the name given to the new condition.
					where = New JoinCondition("Empresa_efisc", Parameters.Empresa_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscalICMS")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
			End Property

			Public ReadOnly Property Data_efisc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("Data_efisc") Then
					where = Me._clause.JoinConditions("Data_efisc")
				Else
					where = New JoinCondition("Data_efisc", Parameters.Data_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscalICMS")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
			End Property

			Public ReadOnly Property ContribuinteICMS_efisc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("ContribuinteICMS_efisc") Then
					where = Me._clause.JoinConditions("ContribuinteICMS_efisc")
				Else
					where = New JoinCondition("ContribuinteICMS_efisc", Parameters.ContribuinteICMS_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscalICMS")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
			End Property

			Public ReadOnly Property PossuiBeneficioICMS_efisc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("PossuiBeneficioICMS_efisc") Then
					where = Me._clause.JoinConditions("PossuiBeneficioICMS_efisc")
				Else
					where = New JoinCondition("PossuiBeneficioICMS_efisc", Parameters.PossuiBeneficioICMS_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscalICMS")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
			End Property

			Public ReadOnly Property AliquotaICMSFixa_efisc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("AliquotaICMSFixa_efisc") Then
					where = Me._clause.JoinConditions("AliquotaICMSFixa_efisc")
				Else
					where = New JoinCondition("AliquotaICMSFixa_efisc", Parameters.AliquotaICMSFixa_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscalICMS")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
			End Property

			Public ReadOnly Property UsrCad_efisc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("UsrCad_efisc") Then
					where = Me._clause.JoinConditions("UsrCad_efisc")
				Else
					where = New JoinCondition("UsrCad_efisc", Parameters.UsrCad_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscalICMS")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
			End Property

			Public ReadOnly Property DataCad_efisc() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If Me._clause.JoinConditions.ContainsKey("DataCad_efisc") Then
					where = Me._clause.JoinConditions("DataCad_efisc")
				Else
					where = New JoinCondition("DataCad_efisc", Parameters.DataCad_efisc, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscalICMS")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
			End Property

			Private _clause as JoinParameter
		End Class
	End Class


	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' A fresh JoinClause wrapper is built on every lookup, so its _J cache does not
				' survive between lookups. Conditions stored in the shared JoinParameter do
				' survive, and TearOff finds them again.
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property
	End Class

	Private _joins As JoinsProxy = Nothing	 
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is created and handed to Query.SetJoins only once. Later calls return the
			' same list, so joins added to it are the ones the query sees.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

#End Region

	Private Sub ValidaDados(ByVal objEmpFiscalICMSInfo As EmpFiscalICMSInfo)
		' Only null checks are run. The Try/Catch rethrows with a bare Throw, which keeps the
		' original stack trace.
		Try
			ValidaDadosNotNull(objEmpFiscalICMSInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Data_efisc As DateTime, ByVal Empresa_efisc As Int16)
	End Sub

	''' <summary>
	''' Collects the names of missing required fields and throws one ExceptionValoresInvalidos
	''' listing all of them. #12:00:00 AM# is a time-only VB date literal equal to DateTime's
	''' default, so an unset date counts as missing. Example: both dates unset and UsrCad_efisc
	''' Nothing give "Data_efisc,UsrCad_efisc,DataCad_efisc," with a trailing comma. An empty
	''' UsrCad_efisc passes, and Empresa_efisc, the two booleans and the rate are not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objEmpFiscalICMSInfo As EmpFiscalICMSInfo)
		Dim strCampos As String = ""
		Try
			If objEmpFiscalICMSInfo.Data_efisc = #12:00:00 AM# Then
				strCampos += "Data_efisc,"
			End If
			If objEmpFiscalICMSInfo.UsrCad_efisc Is Nothing Then
				strCampos += "UsrCad_efisc,"
			End If
			If objEmpFiscalICMSInfo.DataCad_efisc = #12:00:00 AM# Then
				strCampos += "DataCad_efisc,"
			End If
			If strCampos <> "" Then
				Throw New ExceptionValoresInvalidos("", strCampos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Upserts into the loaded recordset. When rows are loaded, FindByPrimaryKey positions on the
	''' key, and a row is added only if the search ends at EOF; otherwise the found row is
	''' overwritten. Example: if company 1 on a given date is loaded, AddNew with that key changes
	''' that row and does not add a second one. With no rows loaded, a row is always added.
	''' Validation runs first, so a failure leaves the recordset untouched.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objEmpFiscalICMSInfo As EmpFiscalICMSInfo)
		Try
			ValidaDados(objEmpFiscalICMSInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objEmpFiscalICMSInfo)
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' All seven values, key fields included, are copied onto whichever row is current
			' after the search or add.
			Me.Empresa_efisc = objEmpFiscalICMSInfo.Empresa_efisc
			Me.Data_efisc = objEmpFiscalICMSInfo.Data_efisc
			Me.ContribuinteICMS_efisc = objEmpFiscalICMSInfo.ContribuinteICMS_efisc
			Me.PossuiBeneficioICMS_efisc = objEmpFiscalICMSInfo.PossuiBeneficioICMS_efisc
			Me.AliquotaICMSFixa_efisc = objEmpFiscalICMSInfo.AliquotaICMSFixa_efisc
			Me.UsrCad_efisc = objEmpFiscalICMSInfo.UsrCad_efisc
			Me.DataCad_efisc = objEmpFiscalICMSInfo.DataCad_efisc
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Insert(ByVal objEmpFiscalICMSInfo As EmpFiscalICMSInfo)
		Try
			' Validation runs before the base Insert, so an Info missing a required field never
			' reaches the base call.
			ValidaDados(objEmpFiscalICMSInfo)
			MyBase.Insert(objEmpFiscalICMSInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Alter(ByVal objEmpFiscalICMSInfo As EmpFiscalICMSInfo)
		Try
			' Same guard for updates: the base Alter is reached only when the three required
			' fields are present.
			ValidaDados(objEmpFiscalICMSInfo)
			MyBase.Alter(objEmpFiscalICMSInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an Info holding only the two key values and calls the Info overload. The other fields
	''' keep their defaults, which that overload does not use to choose the row.
	''' </summary>
	Public Overloads Sub Delete(ByVal Data_efisc As DateTime, ByVal Empresa_efisc As Int16)
		Try
			ValidaDELETE(Data_efisc, Empresa_efisc)
			Dim objEmpFiscalICMSInfo As New EmpFiscalICMSInfo()
			objEmpFiscalICMSInfo.Empresa_efisc = Empresa_efisc
			objEmpFiscalICMSInfo.Data_efisc = Data_efisc
			Delete(objEmpFiscalICMSInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base, then removes the matching loaded row. Position and filter are
	''' stored first because FindByPrimaryKey moves the cursor. The found row is deleted and
	''' accepted with adAffectCurrent, and then position and filter are restored. If the key is not
	''' loaded, the search ends at EOF and nothing local changes. If the base Delete throws, the
	''' loaded rows are untouched.
	''' </summary>
	Public Overloads Sub Delete(ByVal objEmpFiscalICMSInfo As EmpFiscalICMSInfo)
		Dim objEmpFiscalICMS As New EmpFiscalICMS()
		Try
			ValidaDELETE(objEmpFiscalICMSInfo.Data_efisc, objEmpFiscalICMSInfo.Empresa_efisc)
			MyBase.Delete(objEmpFiscalICMSInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()
				' The search uses a new Info that carries only the key fields of the row being
				' deleted.
				Dim objChave As New EmpFiscalICMSInfo()
				objChave.Empresa_efisc = objEmpFiscalICMSInfo.Empresa_efisc
				objChave.Data_efisc = objEmpFiscalICMSInfo.Data_efisc
				MyBase.FindByPrimaryKey(objChave)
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

	Public Function GetInfoData() As EmpFiscalICMSInfo
		Dim objEmpFiscalICMSInfo As New EmpFiscalICMSInfo()
		' Fields are copied unless the recordset is at BOF or EOF, which ADO reports when there
		' is no current row. In that case an Info with default values is returned.
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
			objEmpFiscalICMSInfo.Empresa_efisc = Me.Empresa_efisc
			objEmpFiscalICMSInfo.Data_efisc = Me.Data_efisc
			objEmpFiscalICMSInfo.ContribuinteICMS_efisc = Me.ContribuinteICMS_efisc
			objEmpFiscalICMSInfo.PossuiBeneficioICMS_efisc = Me.PossuiBeneficioICMS_efisc
			objEmpFiscalICMSInfo.AliquotaICMSFixa_efisc = Me.AliquotaICMSFixa_efisc
			objEmpFiscalICMSInfo.UsrCad_efisc = Me.UsrCad_efisc
			objEmpFiscalICMSInfo.DataCad_efisc = Me.DataCad_efisc
		End If
		Return objEmpFiscalICMSInfo
	End Function

#Region "Aggregate Clause"
	<ComVisible(False)>
    Public Class AggregateClause
        ''' <summary>
        ''' Keeps the entity so that tear-off parameters can be registered on its Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		Private _tearOff As TearOffAggregateParameter

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
			If _tearOff Is Nothing Then
				_tearOff = New TearOffAggregateParameter(Me)
			End If

			Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Drops the cached aggregate parameters and also flushes them from the Query. Doing only
		''' one of the two would leave cached properties pointing at parameters that are no longer
		''' registered, or the reverse.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_efisc_W = Nothing
		_Data_efisc_W = Nothing
		_ContribuinteICMS_efisc_W = Nothing
		_PossuiBeneficioICMS_efisc_W = Nothing
		_AliquotaICMSFixa_efisc_W = Nothing
		_UsrCad_efisc_W = Nothing
		_DataCad_efisc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _Empresa_efisc_W As AggregateParameter = Nothing
		Public ReadOnly Property Empresa_efisc() As AggregateParameter
			Get
				' The first read registers one aggregate parameter through TearOff and caches it.
				' Later reads return it without adding another until AggregateClauseReset.
				If _Empresa_efisc_W Is Nothing Then
					_Empresa_efisc_W = TearOff.Empresa_efisc
				End If
				Return _Empresa_efisc_W
			End Get
		End Property

		Private _Data_efisc_W As AggregateParameter = Nothing
		Public ReadOnly Property Data_efisc() As AggregateParameter
			Get
				If _Data_efisc_W Is Nothing Then
					_Data_efisc_W = TearOff.Data_efisc
				End If
				Return _Data_efisc_W
			End Get
		End Property

		Private _ContribuinteICMS_efisc_W As AggregateParameter = Nothing
		Public ReadOnly Property ContribuinteICMS_efisc() As AggregateParameter
			Get
				If _ContribuinteICMS_efisc_W Is Nothing Then
					_ContribuinteICMS_efisc_W = TearOff.ContribuinteICMS_efisc
				End If
				Return _ContribuinteICMS_efisc_W
			End Get
		End Property

		Private _PossuiBeneficioICMS_efisc_W As AggregateParameter = Nothing
		Public ReadOnly Property PossuiBeneficioICMS_efisc() As AggregateParameter
			Get
				If _PossuiBeneficioICMS_efisc_W Is Nothing Then
					_PossuiBeneficioICMS_efisc_W = TearOff.PossuiBeneficioICMS_efisc
				End If
				Return _PossuiBeneficioICMS_efisc_W
			End Get
		End Property

		Private _AliquotaICMSFixa_efisc_W As AggregateParameter = Nothing
		Public ReadOnly Property AliquotaICMSFixa_efisc() As AggregateParameter
			Get
				If _AliquotaICMSFixa_efisc_W Is Nothing Then
					_AliquotaICMSFixa_efisc_W = TearOff.AliquotaICMSFixa_efisc
				End If
				Return _AliquotaICMSFixa_efisc_W
			End Get
		End Property

		Private _UsrCad_efisc_W As AggregateParameter = Nothing
		Public ReadOnly Property UsrCad_efisc() As AggregateParameter
			Get
				If _UsrCad_efisc_W Is Nothing Then
					_UsrCad_efisc_W = TearOff.UsrCad_efisc
				End If
				Return _UsrCad_efisc_W
			End Get
		End Property

		Private _DataCad_efisc_W As AggregateParameter = Nothing
		Public ReadOnly Property DataCad_efisc() As AggregateParameter
			Get
				If _DataCad_efisc_W Is Nothing Then
					_DataCad_efisc_W = TearOff.DataCad_efisc
				End If
				Return _DataCad_efisc_W
			End Get
		End Property

		Private _entity As BusinessEntity

		<ComVisible(False)>
    	Public Class TearOffAggregateParameter
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property Empresa_efisc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Empresa_efisc", Parameters.Empresa_efisc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Data_efisc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("Data_efisc", Parameters.Data_efisc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ContribuinteICMS_efisc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("ContribuinteICMS_efisc", Parameters.ContribuinteICMS_efisc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PossuiBeneficioICMS_efisc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("PossuiBeneficioICMS_efisc", Parameters.PossuiBeneficioICMS_efisc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AliquotaICMSFixa_efisc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("AliquotaICMSFixa_efisc", Parameters.AliquotaICMSFixa_efisc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_efisc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("UsrCad_efisc", Parameters.UsrCad_efisc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_efisc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter("DataCad_efisc", Parameters.DataCad_efisc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
	End Class
#End Region	

#Region "Where Clause"
	<ComVisible(False)>
    Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

#Region "TearOff's"
		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property Empresa_efisc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Empresa_efisc", Parameters.Empresa_efisc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Data_efisc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Data_efisc", Parameters.Data_efisc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ContribuinteICMS_efisc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ContribuinteICMS_efisc", Parameters.ContribuinteICMS_efisc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PossuiBeneficioICMS_efisc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("PossuiBeneficioICMS_efisc", Parameters.PossuiBeneficioICMS_efisc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AliquotaICMSFixa_efisc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("AliquotaICMSFixa_efisc", Parameters.AliquotaICMSFixa_efisc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_efisc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("UsrCad_efisc", Parameters.UsrCad_efisc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_efisc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("DataCad_efisc", Parameters.DataCad_efisc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


			Private _clause as WhereClause
		End Class
	
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter
#End Region 	

    	''' <summary>
    	''' Clears every cached condition and flushes the Query's where parameters, so the next
    	''' property read registers a fresh condition.
    	''' </summary>
    	Public Sub WhereClauseReset()

		_Empresa_efisc_W = Nothing
		_Data_efisc_W = Nothing
		_ContribuinteICMS_efisc_W = Nothing
		_PossuiBeneficioICMS_efisc_W = Nothing
		_AliquotaICMSFixa_efisc_W = Nothing
		_UsrCad_efisc_W = Nothing
		_DataCad_efisc_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _Empresa_efisc_W As WhereParameter = Nothing
		Public ReadOnly Property Empresa_efisc() As WhereParameter 
			Get
				' The condition is registered once, on the first read, and the same object is
				' returned until WhereClauseReset, so changes to it keep applying to the query.
				If _Empresa_efisc_W Is Nothing Then
					_Empresa_efisc_W = TearOff.Empresa_efisc
				End If
				Return _Empresa_efisc_W
			End Get
		End Property

		Private _Data_efisc_W As WhereParameter = Nothing
		Public ReadOnly Property Data_efisc() As WhereParameter 
			Get
				If _Data_efisc_W Is Nothing Then
					_Data_efisc_W = TearOff.Data_efisc
				End If
				Return _Data_efisc_W
			End Get
		End Property

		Private _ContribuinteICMS_efisc_W As WhereParameter = Nothing
		Public ReadOnly Property ContribuinteICMS_efisc() As WhereParameter 
			Get
				If _ContribuinteICMS_efisc_W Is Nothing Then
					_ContribuinteICMS_efisc_W = TearOff.ContribuinteICMS_efisc
				End If
				Return _ContribuinteICMS_efisc_W
			End Get
		End Property

		Private _PossuiBeneficioICMS_efisc_W As WhereParameter = Nothing
		Public ReadOnly Property PossuiBeneficioICMS_efisc() As WhereParameter 
			Get
				If _PossuiBeneficioICMS_efisc_W Is Nothing Then
					_PossuiBeneficioICMS_efisc_W = TearOff.PossuiBeneficioICMS_efisc
				End If
				Return _PossuiBeneficioICMS_efisc_W
			End Get
		End Property

		Private _AliquotaICMSFixa_efisc_W As WhereParameter = Nothing
		Public ReadOnly Property AliquotaICMSFixa_efisc() As WhereParameter 
			Get
				If _AliquotaICMSFixa_efisc_W Is Nothing Then
					_AliquotaICMSFixa_efisc_W = TearOff.AliquotaICMSFixa_efisc
				End If
				Return _AliquotaICMSFixa_efisc_W
			End Get
		End Property

		Private _UsrCad_efisc_W As WhereParameter = Nothing
		Public ReadOnly Property UsrCad_efisc() As WhereParameter 
			Get
				If _UsrCad_efisc_W Is Nothing Then
					_UsrCad_efisc_W = TearOff.UsrCad_efisc
				End If
				Return _UsrCad_efisc_W
			End Get
		End Property

		Private _DataCad_efisc_W As WhereParameter = Nothing
		Public ReadOnly Property DataCad_efisc() As WhereParameter 
			Get
				If _DataCad_efisc_W Is Nothing Then
					_DataCad_efisc_W = TearOff.DataCad_efisc
				End If
				Return _DataCad_efisc_W
			End Get
		End Property

		Private _entity As BusinessEntity
 	End Class 	

#End Region	

	<ComVisible(False)>
	Public Class Parameters 
		
		Public Shared ReadOnly Property Empresa_efisc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_efisc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Data_efisc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Data_efisc", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ContribuinteICMS_efisc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ContribuinteICMS_efisc", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property PossuiBeneficioICMS_efisc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PossuiBeneficioICMS_efisc", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property AliquotaICMSFixa_efisc As Parameter
			Get
				' The rate parameter is declared with an ADO DataTypeEnum rather than a SqlDbType,
				' and it takes two numeric arguments instead of one.
				Return UAUADODBUtil.CriaADODBAParameter("@AliquotaICMSFixa_efisc", DataTypeEnum.adDouble, 18, 15)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_efisc As Parameter
			Get
				' The user column parameter is declared as VarChar with size 8.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_efisc", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_efisc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_efisc", SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class

    <ComClass()> _
	Public Class EmpFiscalICMSColumnNames

		Public ReadOnly Property Empresa_efisc As String
			Get
				Return ColumnNames.Empresa_efisc
			End Get 
		End Property

		Public ReadOnly Property Data_efisc As String
			Get
				Return ColumnNames.Data_efisc
			End Get 
		End Property

		Public ReadOnly Property ContribuinteICMS_efisc As String
			Get
				Return ColumnNames.ContribuinteICMS_efisc
			End Get 
		End Property

		Public ReadOnly Property PossuiBeneficioICMS_efisc As String
			Get
				Return ColumnNames.PossuiBeneficioICMS_efisc
			End Get 
		End Property

		Public ReadOnly Property AliquotaICMSFixa_efisc As String
			Get
				Return ColumnNames.AliquotaICMSFixa_efisc
			End Get 
		End Property

		Public ReadOnly Property UsrCad_efisc As String
			Get
				Return ColumnNames.UsrCad_efisc
			End Get 
		End Property

		Public ReadOnly Property DataCad_efisc As String
			Get
				Return ColumnNames.DataCad_efisc
			End Get 
		End Property

	End Class

	<ComVisible(False)>
	Public Class ColumnNames
		Public Const Empresa_efisc As String = "Empresa_efisc"
		Public Const Data_efisc As String = "Data_efisc"
		Public Const ContribuinteICMS_efisc As String = "ContribuinteICMS_efisc"
		Public Const PossuiBeneficioICMS_efisc As String = "PossuiBeneficioICMS_efisc"
		Public Const AliquotaICMSFixa_efisc As String = "AliquotaICMSFixa_efisc"
		Public Const UsrCad_efisc As String = "UsrCad_efisc"
		Public Const DataCad_efisc As String = "DataCad_efisc"

	End Class

	''' <summary>
	''' Holds one Field slot per column, and each typed property passes its slot to GetField.
	''' </summary>
	Private Class MyFields
		Private _Empresa_efisc As Field

		Public Property Empresa_efisc As Field
			Get
				Return Me._Empresa_efisc
			End Get
			Set(ByVal value As Field)
				Me._Empresa_efisc = value	
			End Set
		End Property
		Private _Data_efisc As Field

		Public Property Data_efisc As Field
			Get
				Return Me._Data_efisc
			End Get
			Set(ByVal value As Field)
				Me._Data_efisc = value	
			End Set
		End Property
		Private _ContribuinteICMS_efisc As Field

		Public Property ContribuinteICMS_efisc As Field
			Get
				Return Me._ContribuinteICMS_efisc
			End Get
			Set(ByVal value As Field)
				Me._ContribuinteICMS_efisc = value	
			End Set
		End Property
		Private _PossuiBeneficioICMS_efisc As Field

		Public Property PossuiBeneficioICMS_efisc As Field
			Get
				Return Me._PossuiBeneficioICMS_efisc
			End Get
			Set(ByVal value As Field)
				Me._PossuiBeneficioICMS_efisc = value	
			End Set
		End Property
		Private _AliquotaICMSFixa_efisc As Field

		Public Property AliquotaICMSFixa_efisc As Field
			Get
				Return Me._AliquotaICMSFixa_efisc
			End Get
			Set(ByVal value As Field)
				Me._AliquotaICMSFixa_efisc = value	
			End Set
		End Property
		Private _UsrCad_efisc As Field

		Public Property UsrCad_efisc As Field
			Get
				Return Me._UsrCad_efisc
			End Get
			Set(ByVal value As Field)
				Me._UsrCad_efisc = value	
			End Set
		End Property
		Private _DataCad_efisc As Field

		Public Property DataCad_efisc As Field
			Get
				Return Me._DataCad_efisc
			End Get
			Set(ByVal value As Field)
				Me._DataCad_efisc = value	
			End Set
		End Property
 	End Class
	''' <summary>
	''' Each entity instance owns its own set of field slots.
	''' </summary>
	Private fields As New MyFields()
End Class
