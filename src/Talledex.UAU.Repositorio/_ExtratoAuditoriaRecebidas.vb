' Maps the ExtratoAuditoriaRecebidas table onto a recordset-backed entity. The typed properties
' read and write the current row through GetField, and the s_ properties do the same as text.
' Writes start from an ExtratoAuditoriaRecebidasInfo and pass through ValidaDados before AddNew,
' Insert or Alter. Deletes go by the three key values and also drop the matching loaded row when
' one is found. The insert and update commands share one parameter list from CreateParameters, so
' its order drives the INSERT column order. The nested WhereClause, AggregateClause and JoinClause
' classes add conditions to the entity's Query and cache one per column until their reset methods
' clear both the cache and the query.
Imports System
Imports System.Data
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Entity for the ExtratoAuditoriaRecebidas table. The key is DataAudExa_ear, NumExa_ear and
''' Num_ear. AddNew, Insert and Alter require DataAudExa_ear, Obra_ear, ParcType_ear, Tipo_ear,
''' DataVencimento_ear and DataRecebimento_ear.
''' </summary>
Public MustInherit Class _ExtratoAuditoriaRecebidas
	Inherits SqlClientEntity

	''' <summary>
	''' Only the table name is fixed here. No rows exist until LoadAll, LoadByPrimaryKey or another
	''' LoadFromSql call fills the entity, so RowCount starts at whatever the base class reports for
	''' an empty entity.
	''' </summary>
	Public Sub New() 
		' Every statement built here takes the table name from QuerySource.
		Me.QuerySource = "ExtratoAuditoriaRecebidas"
	End Sub

	''' <summary>
	''' Adds a blank row through the base class with no validation and no copying. The overload that
	''' takes an Info is the one that checks required columns, looks for an existing key and fills
	''' every column.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

				
	''' <summary>
	''' Loads every row of the table with no parameters.
	''' </summary>
	Public Function LoadAll() as Boolean

		' Nothing is passed instead of an empty dictionary because the statement below has no
		' placeholders to bind and no declaration prefix to build.
		Dim parameters As ListDictionary = Nothing
		
    	
		' Unlike LoadByPrimaryKey, the table name goes in unbracketed and without a declaration
		' prefix, giving SELECT * FROM ExtratoAuditoriaRecebidas. The Boolean result is whatever
		' LoadFromSql reports, with no check added here.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the rows that match the three-column key and returns what LoadFromSql reports.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey( ByVal DataAudExa_ear as DateTime,  ByVal NumExa_ear as Integer,  ByVal Num_ear as Integer) As Boolean

		' ListDictionary keeps insertion order, so the three key parameters reach
		' CriaDeclaracaoParametros and LoadFromSql in the order they are added below.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim sqlWhere As String = ""
		
		' Keys are Parameter objects from the nested Parameters class and values are the method
		' arguments. The order DataAudExa_ear, NumExa_ear, Num_ear matches GetPrimaryKeyFields and
		' GetDeleteCommand.
		parameters.Add(_ExtratoAuditoriaRecebidas.Parameters.DataAudExa_ear, DataAudExa_ear)
		parameters.Add(_ExtratoAuditoriaRecebidas.Parameters.NumExa_ear, NumExa_ear)
		parameters.Add(_ExtratoAuditoriaRecebidas.Parameters.Num_ear, Num_ear)
		
		' The declaration text is built from the same dictionary that is passed to LoadFromSql, so
		' the names and values used in both stay in step.
		Dim sqlFromParams As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		
		' sqlWhere stays empty, so the condition after WHERE is exactly the text returned by
		' GetWherePrimaryKey.
		Dim sql As String = sqlFromParams + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWhere
		' GetWherePrimaryKey is not defined in this class, so the inherited version supplies the
		' key condition, the same method GetDeleteCommand calls. The finished text is the
		' declarations, then SELECT * FROM [ExtratoAuditoriaRecebidas] WHERE, then that condition.
		sql += GetWherePrimaryKey()

		' The same dictionary that produced the declaration text is passed here, so the values
		' bound are exactly the ones declared in the prefix.
		Return MyBase.LoadFromSql(sql, parameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Backing field for ColumnNamesCOM. It stays Nothing until the first call creates the instance
	''' that later calls return.
	''' </summary>
	Dim so As ExtratoAuditoriaRecebidasColumnNames
	''' <summary>
	''' One instance is created on first call and reused for the entity's lifetime.
	''' </summary>
	Public Function ColumnNamesCOM() As ExtratoAuditoriaRecebidasColumnNames
		If so is Nothing Then
			so = New ExtratoAuditoriaRecebidasColumnNames()
		End If
		Return so
	End Function
	
	
	''' <summary>
	''' Typed access passes both the Field slot and the column name to GetField.
	''' </summary>
	Public Overridable Property DataAudExa_ear As DateTime
		Get
			' GetDateTime converts whatever GetField returns and there is no NULL test on this
			' path. Code that may meet a NULL column reads s_DataAudExa_ear instead, which tests
			' IsColumnNull before reading.
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAudExa_ear, ColumnNames.DataAudExa_ear))
		End Get
		Set(ByVal value As DateTime)
			' Writes through the same field slot and column name the getter reads, so the value
			' set here is what the getter returns next on the same row.
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAudExa_ear, ColumnNames.DataAudExa_ear), value)
		End Set
	End Property
	
	
	''' <summary>
	''' Second of the three key columns, an Integer bound as SqlDbType.Int by Parameters.NumExa_ear.
	''' </summary>
	Public Overridable Property NumExa_ear As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumExa_ear, ColumnNames.NumExa_ear))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumExa_ear, ColumnNames.NumExa_ear), value)
		End Set
	End Property
	
	
	''' <summary>
	''' Third key column. AddNew's key lookup and both Delete overloads use it together with
	''' DataAudExa_ear and NumExa_ear.
	''' </summary>
	Public Overridable Property Num_ear As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_ear, ColumnNames.Num_ear))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_ear, ColumnNames.Num_ear), value)
		End Set
	End Property
	
	
	''' <summary>
	''' The only Short column, bound as SmallInt. ValidaDadosNotNull does not check it, so an Info
	''' left unset carries the Short default of 0 into the row.
	''' </summary>
	Public Overridable Property Empresa_ear As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_ear, ColumnNames.Empresa_ear))
		End Get
		Set(ByVal value As Short)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_ear, ColumnNames.Empresa_ear), value)
		End Set
	End Property
	
	
	''' <summary>
	''' Required text column bound as VarChar of size 5. ValidaDadosNotNull rejects an Info whose
	''' Obra_ear is Nothing, but it does not check the length.
	''' </summary>
	Public Overridable Property Obra_ear As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_ear, ColumnNames.Obra_ear))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Obra_ear, ColumnNames.Obra_ear), value)
		End Set
	End Property
	
	
	''' <summary>
	''' Integer column with no validation rule; an Info left unset passes its Integer default of 0
	''' through AddNew, Insert or Alter.
	''' </summary>
	Public Overridable Property NumVend_ear As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumVend_ear, ColumnNames.NumVend_ear))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumVend_ear, ColumnNames.NumVend_ear), value)
		End Set
	End Property
	
	
	''' <summary>
	''' Integer column with no validation, bound as Int like NumVend_ear and NumParcGer_ear.
	''' </summary>
	Public Overridable Property NumParc_ear As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParc_ear, ColumnNames.NumParc_ear))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumParc_ear, ColumnNames.NumParc_ear), value)
		End Set
	End Property
	
	
	''' <summary>
	''' Required text column bound as VarChar of size 5 like Obra_ear. Nothing in the Info is
	''' reported as ParcType_ear in the validation message.
	''' </summary>
	Public Overridable Property ParcType_ear As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ParcType_ear, ColumnNames.ParcType_ear))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.ParcType_ear, ColumnNames.ParcType_ear), value)
		End Set
	End Property
	
	
	''' <summary>
	''' Required text column with the shortest parameter, VarChar of size 3.
	''' </summary>
	Public Overridable Property Tipo_ear As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Tipo_ear, ColumnNames.Tipo_ear))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Tipo_ear, ColumnNames.Tipo_ear), value)
		End Set
	End Property
	
	
	''' <summary>
	''' Integer column with no validation rule; AddNew and GetInfoData copy it like every other
	''' column.
	''' </summary>
	Public Overridable Property NumParcGer_ear As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParcGer_ear, ColumnNames.NumParcGer_ear))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumParcGer_ear, ColumnNames.NumParcGer_ear), value)
		End Set
	End Property
	
	
	''' <summary>
	''' The only Double column. Its parameter is built from an ADO DataTypeEnum rather than a
	''' SqlDbType, as Parameters.Valor_ear shows.
	''' </summary>
	Public Overridable Property Valor_ear As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_ear, ColumnNames.Valor_ear))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_ear, ColumnNames.Valor_ear), value)
		End Set
	End Property
	
	
	''' <summary>
	''' Required date. An Info holding the default Date value is rejected by ValidaDadosNotNull
	''' before AddNew, Insert or Alter writes it.
	''' </summary>
	Public Overridable Property DataVencimento_ear As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataVencimento_ear, ColumnNames.DataVencimento_ear))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataVencimento_ear, ColumnNames.DataVencimento_ear), value)
		End Set
	End Property
	
	
	''' <summary>
	''' Required date, checked against the default Date value in the same way as DataVencimento_ear
	''' and DataAudExa_ear.
	''' </summary>
	Public Overridable Property DataRecebimento_ear As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataRecebimento_ear, ColumnNames.DataRecebimento_ear))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataRecebimento_ear, ColumnNames.DataRecebimento_ear), value)
		End Set
	End Property
	

	''' <summary>
	''' The s_ properties expose each column as text; an empty string stands for NULL in both
	''' directions.
	''' </summary>
	Public Overridable Property s_DataAudExa_ear As String
		Get
			' A database NULL reads as an empty string, and the typed value is not read in that
			' case.
			If MyBase.IsColumnNull(ColumnNames.DataAudExa_ear) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAudExa_ear, ColumnNames.DataAudExa_ear))
		End Get
		Set(Value As String)
			' An empty string stores NULL instead of being parsed. Any other text goes through
			' SetDateTimeAsString and then the typed setter.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataAudExa_ear)
			Else
				Me.DataAudExa_ear = MyBase.SetDateTimeAsString(value)
			End If
		End Set 
	End Property

	''' <summary>
	''' Key column as text. Nothing here guards the key columns, so setting an empty string makes
	''' NumExa_ear NULL on the current row like any other column.
	''' </summary>
	Public Overridable Property s_NumExa_ear As String
		Get
			' The NULL test uses only the column name, while the value read below uses both the
			' field slot and the name.
			If MyBase.IsColumnNull(ColumnNames.NumExa_ear) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumExa_ear, ColumnNames.NumExa_ear))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumExa_ear)
			Else
				' Non-empty text is converted by SetIntegerAsString and then goes through the
				' typed NumExa_ear setter, so the text and typed paths write the same field.
				Me.NumExa_ear = MyBase.SetIntegerAsString(value)
			End If
		End Set 
	End Property

	''' <summary>
	''' Same text mapping as s_NumExa_ear, for the third key column.
	''' </summary>
	Public Overridable Property s_Num_ear As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_ear) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_ear, ColumnNames.Num_ear))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Num_ear)
			Else
				Me.Num_ear = MyBase.SetIntegerAsString(value)
			End If
		End Set 
	End Property

	''' <summary>
	''' The Short column uses the base class's Short conversions in both directions; otherwise it
	''' follows the same NULL rule as the other s_ properties.
	''' </summary>
	Public Overridable Property s_Empresa_ear As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_ear) Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_ear, ColumnNames.Empresa_ear))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_ear)
			Else
				Me.Empresa_ear = MyBase.SetShortAsString(value)
			End If
		End Set 
	End Property

	''' <summary>
	''' A NULL reads back as an empty string, the same text the setter turns into NULL, so writing
	''' back what was read keeps a NULL column NULL.
	''' </summary>
	Public Overridable Property s_Obra_ear As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Obra_ear) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_ear, ColumnNames.Obra_ear))
		End Get
		Set(Value As String)
			' For a text column this means an empty string cannot be stored through s_Obra_ear,
			' because it becomes NULL.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Obra_ear)
			Else
				Me.Obra_ear = MyBase.SetStringAsString(value)
			End If
		End Set 
	End Property

	''' <summary>
	''' Integer column as text. Any non-empty text is handed to SetIntegerAsString and its result is
	''' stored through the typed NumVend_ear setter.
	''' </summary>
	Public Overridable Property s_NumVend_ear As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumVend_ear) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumVend_ear, ColumnNames.NumVend_ear))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumVend_ear)
			Else
				Me.NumVend_ear = MyBase.SetIntegerAsString(value)
			End If
		End Set 
	End Property

	''' <summary>
	''' Same Integer text mapping as s_NumVend_ear, for NumParc_ear.
	''' </summary>
	Public Overridable Property s_NumParc_ear As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumParc_ear) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumParc_ear, ColumnNames.NumParc_ear))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumParc_ear)
			Else
				Me.NumParc_ear = MyBase.SetIntegerAsString(value)
			End If
		End Set 
	End Property

	''' <summary>
	''' Text form of a required column. Setting an empty string here makes ParcType_ear NULL on the
	''' row, and ValidaDadosNotNull does not see that because it checks Info objects, not the row.
	''' </summary>
	Public Overridable Property s_ParcType_ear As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ParcType_ear) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ParcType_ear, ColumnNames.ParcType_ear))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ParcType_ear)
			Else
				Me.ParcType_ear = MyBase.SetStringAsString(value)
			End If
		End Set 
	End Property

	''' <summary>
	''' Same rule as s_ParcType_ear, for the required Tipo_ear column.
	''' </summary>
	Public Overridable Property s_Tipo_ear As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Tipo_ear) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Tipo_ear, ColumnNames.Tipo_ear))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Tipo_ear)
			Else
				Me.Tipo_ear = MyBase.SetStringAsString(value)
			End If
		End Set 
	End Property

	''' <summary>
	''' Integer column as text, converted by SetIntegerAsString and stored through the typed
	''' NumParcGer_ear setter.
	''' </summary>
	Public Overridable Property s_NumParcGer_ear As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumParcGer_ear) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumParcGer_ear, ColumnNames.NumParcGer_ear))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumParcGer_ear)
			Else
				Me.NumParcGer_ear = MyBase.SetIntegerAsString(value)
			End If
		End Set 
	End Property

	''' <summary>
	''' Double column as text. GetDoubleAsString and SetDoubleAsString decide the number format in
	''' each direction, and nothing in this class adds to their rules.
	''' </summary>
	Public Overridable Property s_Valor_ear As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Valor_ear) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Valor_ear, ColumnNames.Valor_ear))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Valor_ear)
			Else
				Me.Valor_ear = MyBase.SetDoubleAsString(value)
			End If
		End Set 
	End Property

	''' <summary>
	''' Date as text. GetDateTimeAsString formats the stored value, and SetDateTimeAsString parses
	''' non-empty text before the typed setter stores the resulting Date.
	''' </summary>
	Public Overridable Property s_DataVencimento_ear As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataVencimento_ear) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataVencimento_ear, ColumnNames.DataVencimento_ear))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataVencimento_ear)
			Else
				Me.DataVencimento_ear = MyBase.SetDateTimeAsString(value)
			End If
		End Set 
	End Property

	''' <summary>
	''' Same handling as s_DataVencimento_ear, for the required DataRecebimento_ear column.
	''' </summary>
	Public Overridable Property s_DataRecebimento_ear As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataRecebimento_ear) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataRecebimento_ear, ColumnNames.DataRecebimento_ear))
		End Get
		Set(Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataRecebimento_ear)
			Else
				Me.DataRecebimento_ear = MyBase.SetDateTimeAsString(value)
			End If
		End Set 
	End Property


	''' <summary>
	''' Backing field for Where. It stays Nothing until the property is first read.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Public ReadOnly Property Where() As WhereClause
		Get
			' Created once per entity and reused, so conditions added through it accumulate on
			' this entity's query until reset.
			If _whereClause Is Nothing Then
				' The clause holds this entity, so the conditions it builds go into Me.Query under
				' Me.QuerySource.
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Backing field for Aggregate. It is created on the first read and kept for the entity's
	''' lifetime.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' Created once per entity and reused, like Where.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	    
		' A new Command on each call, so parameters never carry over from an earlier insert.
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		Dim sqlColumns As New Text.StringBuilder
		Dim sqlParams As New Text.StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText

		' After this call cmd.Parameters holds one parameter per column, with the three key
		' columns first.
		Me.CreateParameters(cmd)
		
		' Column names come from the parameter names with "@" removed, e.g. "@Obra_ear" becomes
		' "[Obra_ear]". The placeholders are positional "?", so both the column order and the
		' value order follow CreateParameters.
		For Each p As UAUADODB.Parameter In cmd.Parameters
			' Example: the first pass appends "[DataAudExa_ear]," to the column builder and "?,"
			' to the placeholder builder.
			sqlColumns.Append("[" + p.Name.Replace("@", "") + "],")
			sqlParams.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma. With the 13 parameters this gives 13
		' bracketed columns and 13 "?" placeholders.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlColumns.ToString(0, sqlColumns.Length - 1), sqlParams.ToString(0, sqlParams.Length - 1)) 		


		' Parameters are created here but no values are assigned to them in this method.
		Return cmd

	End Function
	
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	
	
		' New command on each call, as in GetInsertCommand.
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		cmd.CommandType = CommandTypeEnum.adCmdText

		' All 13 columns, keys included, go to GetSQLUpdate, which builds the statement from this
		' parameter collection.
		Me.CreateParameters(cmd)

		' Unlike the INSERT, the UPDATE text comes from the base class; this method only decides
		' which parameters are in the collection it receives.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
			

	End Function
	
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sqlColumns As New Text.StringBuilder
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		' Text command, like the insert and update commands.
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Only the three key columns are parameters here, in the same order GetPrimaryKeyFields
		' lists them.
		cmd.Parameters.Append(_ExtratoAuditoriaRecebidas.Parameters.DataAudExa_ear)
		cmd.Parameters.Append(_ExtratoAuditoriaRecebidas.Parameters.NumExa_ear)
		cmd.Parameters.Append(_ExtratoAuditoriaRecebidas.Parameters.Num_ear)

		' The parameter declaration text comes first and the DELETE is appended after it, the same
		' layout LoadByPrimaryKey uses.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' Both this DELETE and LoadByPrimaryKey call the same inherited GetWherePrimaryKey, so
		' they filter on the same key condition text.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		
		Return cmd

	End Function

	''' <summary>
	''' Shared by the insert and update commands. The INSERT column list and its placeholders follow
	''' the order of these appends, so a new column needs a matching Parameters entry added here.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		' The three key columns come first, matching GetPrimaryKeyFields and GetDeleteCommand.
		cmd.Parameters.Append(_ExtratoAuditoriaRecebidas.Parameters.DataAudExa_ear)
		cmd.Parameters.Append(_ExtratoAuditoriaRecebidas.Parameters.NumExa_ear)
		cmd.Parameters.Append(_ExtratoAuditoriaRecebidas.Parameters.Num_ear)
		cmd.Parameters.Append(_ExtratoAuditoriaRecebidas.Parameters.Empresa_ear)
		cmd.Parameters.Append(_ExtratoAuditoriaRecebidas.Parameters.Obra_ear)
		cmd.Parameters.Append(_ExtratoAuditoriaRecebidas.Parameters.NumVend_ear)
		cmd.Parameters.Append(_ExtratoAuditoriaRecebidas.Parameters.NumParc_ear)
		cmd.Parameters.Append(_ExtratoAuditoriaRecebidas.Parameters.ParcType_ear)
		cmd.Parameters.Append(_ExtratoAuditoriaRecebidas.Parameters.Tipo_ear)
		cmd.Parameters.Append(_ExtratoAuditoriaRecebidas.Parameters.NumParcGer_ear)
		cmd.Parameters.Append(_ExtratoAuditoriaRecebidas.Parameters.Valor_ear)
		cmd.Parameters.Append(_ExtratoAuditoriaRecebidas.Parameters.DataVencimento_ear)
		' Last of the 13 appends; the INSERT's thirteenth column and placeholder come from this
		' parameter.
		cmd.Parameters.Append(_ExtratoAuditoriaRecebidas.Parameters.DataRecebimento_ear)
	End Sub

	''' <summary>
	''' These three columns form the key. LoadByPrimaryKey and GetDeleteCommand take the same three,
	''' in this order, as their parameters.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' The strings equal the ColumnNames constants for the same columns, so a renamed key
		' column must change here too.
		Return New String() {"DataAudExa_ear", "NumExa_ear", "Num_ear"}
	End Function

	''' <summary>
	''' Positions the cursor and returns nothing. Shadows hides the base Item member of the same
	''' name.
	''' </summary>
	Public Shadows Sub Item(ByVal Index As Integer)
		' An index at or beyond RowCount moves RowCount - 1 times from the first row, which leaves
		' the cursor on the last row.
		If Index >= MyBase.RowCount Then
			' Example: with RowCount 5 and Index 9 the cursor is rewound and the loop runs for i
			' from 0 to 3, four moves, ending on the fifth row.
			MyBase.Rewind()
			' With RowCount 0 the range 0 To -2 is empty, so only the Rewind runs.
			For i As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf (Index <= 0) Then
			' Zero and any negative index both end on the first row.
			MyBase.Rewind()
		Else
			' The index is zero-based. Index 2 rewinds and moves twice, landing on the third row.
			MyBase.Rewind()
			' i runs from 0 to Index - 1, which is Index moves in all after the rewind.
			For i As Integer = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

#Region "Joins"
	''' <summary>
	''' Backing field for Joins. It stays Nothing until the first read creates and registers a
	''' proxy.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' Created and registered with the query on first access; later reads return the same
			' proxy, which is already attached.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				' SetJoins attaches this proxy to the entity's Query, so joins added to the proxy
				' later belong to that query without further registration.
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property
	
#End Region	

#Region "ValidaDados"

	''' <summary>
	''' Throw with no argument rethrows with the original stack trace; every method here uses the
	''' same pattern.
	''' </summary>
	Private Sub ValidaDados(ByVal objExtratoAuditoriaRecebidasInfo As ExtratoAuditoriaRecebidasInfo)
		Try		
			' All validation for AddNew, Insert and Alter runs through this call, and
			' ValidaDadosNotNull is its only check.
			ValidaDadosNotNull(objExtratoAuditoriaRecebidasInfo)
		Catch ex As Exception
			Throw
		End Try	
	End Sub

#End Region

#Region "ValidaDELETE"

	Private Sub ValidaDELETE(ByVal DataAudExa_ear as DateTime,  ByVal NumExa_ear as Integer,  ByVal Num_ear as Integer)
	End Sub

#End Region

#Region "ValidaDadosNotNull"

	''' <summary>
	''' Checks an Info object, not the loaded row, so values put on the row later through the typed
	''' or s_ properties are not checked here.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objExtratoAuditoriaRecebidasInfo As ExtratoAuditoriaRecebidasInfo)
		' Every missing column is added with a trailing comma before anything is thrown, so one
		' exception lists all of them, e.g. "Obra_ear,Tipo_ear,". Integer, Short and Double
		' columns are never checked here, so a zero passes.
		Dim listcamposNotNull As String = ""
		Try
			
			' An unassigned Date holds midnight of the first day of year 1, the same value as this
			' time-only literal. A date left at its default is therefore reported as missing
			' instead of being saved.
			If (objExtratoAuditoriaRecebidasInfo.DataAudExa_ear = CDate("#12:00:00 AM#")) Then
				' Example: an Info whose Obra_ear is Nothing and whose DataVencimento_ear is unset
				' builds "Obra_ear,DataVencimento_ear,", in the order the checks appear below.
				listcamposNotNull += "DataAudExa_ear,"
			End If
					
			' For the text columns only Nothing counts as missing; an empty string passes this
			' check.
			If (objExtratoAuditoriaRecebidasInfo.Obra_ear Is Nothing) Then
				listcamposNotNull += "Obra_ear,"
			End If
					
			If (objExtratoAuditoriaRecebidasInfo.ParcType_ear Is Nothing) Then
				listcamposNotNull += "ParcType_ear,"
			End If
					
			If (objExtratoAuditoriaRecebidasInfo.Tipo_ear Is Nothing) Then
				listcamposNotNull += "Tipo_ear,"
			End If
					
			If (objExtratoAuditoriaRecebidasInfo.DataVencimento_ear = CDate("#12:00:00 AM#")) Then
				listcamposNotNull += "DataVencimento_ear,"
			End If
					
			If (objExtratoAuditoriaRecebidasInfo.DataRecebimento_ear = CDate("#12:00:00 AM#")) Then
				listcamposNotNull += "DataRecebimento_ear,"
			End If
						
			
			If listcamposNotNull <> "" Then
				' The first argument is an empty string and the second is the collected list with
				' its trailing comma.
				Throw New ExceptionValoresInvalidos("", listcamposNotNull)
			End If
				
		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region

#Region "AddNew"

	Public Overloads Sub AddNew(ByVal objExtratoAuditoriaRecebidasInfo As ExtratoAuditoriaRecebidasInfo)

		Try
			' Validation comes first, so an invalid Info throws before any row is added or the
			' cursor is moved.
			ValidaDados(objExtratoAuditoriaRecebidasInfo)
			' When rows are already loaded, the key is looked up first. If a row with the same
			' three key values is found, the cursor stays on it and the assignments below
			' overwrite that row instead of adding a duplicate.
			If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objExtratoAuditoriaRecebidasInfo)

                ' EOF after the lookup means no loaded row has that key, so a new row is appended
                ' and becomes the target of the copies below.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
				' With no rows loaded there is no lookup, and a new row is always added.
				MyBase.AddNew()
			End If
			
			' Every column, keys included, is copied from the Info, so a row that was found ends
			' up holding exactly the argument's values.
			Me.DataAudExa_ear = objExtratoAuditoriaRecebidasInfo.DataAudExa_ear				
			' Each assignment goes through the typed property setter, so it lands on whatever row
			' the cursor now points at.
			Me.NumExa_ear = objExtratoAuditoriaRecebidasInfo.NumExa_ear				
			Me.Num_ear = objExtratoAuditoriaRecebidasInfo.Num_ear				
			Me.Empresa_ear = objExtratoAuditoriaRecebidasInfo.Empresa_ear				
			Me.Obra_ear = objExtratoAuditoriaRecebidasInfo.Obra_ear				
			Me.NumVend_ear = objExtratoAuditoriaRecebidasInfo.NumVend_ear				
			Me.NumParc_ear = objExtratoAuditoriaRecebidasInfo.NumParc_ear				
			Me.ParcType_ear = objExtratoAuditoriaRecebidasInfo.ParcType_ear				
			Me.Tipo_ear = objExtratoAuditoriaRecebidasInfo.Tipo_ear				
			Me.NumParcGer_ear = objExtratoAuditoriaRecebidasInfo.NumParcGer_ear				
			Me.Valor_ear = objExtratoAuditoriaRecebidasInfo.Valor_ear				
			Me.DataVencimento_ear = objExtratoAuditoriaRecebidasInfo.DataVencimento_ear				
			Me.DataRecebimento_ear = objExtratoAuditoriaRecebidasInfo.DataRecebimento_ear			

		Catch ex As Exception
			Throw
		End Try

	End Sub

#End Region


#Region "Insert"

	''' <summary>
	''' Unlike AddNew, this does not touch the loaded rows; after validation the Info goes straight
	''' to the base Insert.
	''' </summary>
	Public Overloads Sub Insert (ByVal objExtratoAuditoriaRecebidasInfo As ExtratoAuditoriaRecebidasInfo)

		Try
			' Validation runs before the base Insert, so an Info with missing required columns
			' never reaches the database and the ExceptionValoresInvalidos propagates unchanged.
			ValidaDados(objExtratoAuditoriaRecebidasInfo)
			' How the base Insert uses GetInsertCommand is decided in the base class; this
			' override only puts the validation step in front of it.
			MyBase.Insert(objExtratoAuditoriaRecebidasInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

#End Region

#Region "Alter"

	''' <summary>
	''' Alter validates the whole Info, so even a change to one column needs every required column
	''' set in the Info that is passed.
	''' </summary>
	Public Overloads Sub Alter(ByVal objExtratoAuditoriaRecebidasInfo As ExtratoAuditoriaRecebidasInfo)

		Try
			' Validated the same way as Insert before the base Alter runs.
			ValidaDados(objExtratoAuditoriaRecebidasInfo)
			MyBase.Alter(objExtratoAuditoriaRecebidasInfo)

		Catch ex As Exception
			Throw
		End Try		
        End Sub

#End Region

#Region "Delete"

	''' <summary>
	''' Overload for callers that hold only the key values instead of a full Info.
	''' </summary>
	Public Overloads Sub Delete(ByVal DataAudExa_ear as DateTime, ByVal NumExa_ear as Integer, ByVal Num_ear as Integer)
	
		Try
			ValidaDELETE(DataAudExa_ear, NumExa_ear, Num_ear)
			
			' Only the three key columns are set and the other fields keep their defaults. The
			' delete command takes only the three key parameters.
			Dim param As ExtratoAuditoriaRecebidasInfo = new ExtratoAuditoriaRecebidasInfo()
 			
			' Only these three fields are assigned; the rest of the Info keeps its defaults, which
			' the key-only delete command does not bind.
			param.DataAudExa_ear = DataAudExa_ear			
			param.NumExa_ear = NumExa_ear			
			param.Num_ear = Num_ear	
			
			' Hands over to the Info overload, which runs the database delete and removes the
			' loaded row. ValidaDELETE is therefore called twice on this path, once here and once
			' there.
			Delete(param)
									   
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Deletes in the database first, then removes the same key from the loaded rows when any rows
	''' are loaded.
	''' </summary>
	Public Overloads Sub Delete(ByVal objExtratoAuditoriaRecebidasInfo As ExtratoAuditoriaRecebidasInfo)

		Dim ObjTemp As New ExtratoAuditoriaRecebidas

		Try


			' The key check runs before the database delete, so a rejection leaves both the table
			' and the loaded rows as they were.
			ValidaDELETE(objExtratoAuditoriaRecebidasInfo.DataAudExa_ear, objExtratoAuditoriaRecebidasInfo.NumExa_ear, objExtratoAuditoriaRecebidasInfo.Num_ear)
			' If the base Delete throws, the catch rethrows and the local removal below never
			' runs, so the loaded rows stay as they were.
			MyBase.Delete(objExtratoAuditoriaRecebidasInfo)
			'Apos deletar remove o item da colecao, senao tem m?e reativação de faturas excluidas
			If MyBase.RowCount <> 0 Then
				' FindByPrimaryKey moves the cursor and filter. They are saved here and restored
				' after the local removal, so callers walking the rows keep their place.
				MyBase.ArmazenarPosicaoEFiltro()
				' A key-only Info, like the one the key overload builds, used just for the lookup.
				Dim paramExtratoAuditoriaRecebidasInfo As New ExtratoAuditoriaRecebidasInfo()

				paramExtratoAuditoriaRecebidasInfo.DataAudExa_ear = objExtratoAuditoriaRecebidasInfo.DataAudExa_ear			
				paramExtratoAuditoriaRecebidasInfo.NumExa_ear = objExtratoAuditoriaRecebidasInfo.NumExa_ear			
				paramExtratoAuditoriaRecebidasInfo.Num_ear = objExtratoAuditoriaRecebidasInfo.Num_ear		
				 
				' The lookup moves the cursor onto the loaded row with the deleted key, or leaves
				' the view at EOF when there is none.
				MyBase.FindByPrimaryKey(paramExtratoAuditoriaRecebidasInfo)

				' EOF means the deleted row was not among the loaded rows, and nothing is removed
				' locally.
				If (Not Me.DefaultView.EOF) Then
                
                        ' Only the current row is affected, and the key lookup has just positioned
                        ' the cursor on it.
                        Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                        Me.AcceptChanges(AffectEnum.adAffectCurrent)
                   
				End If
				' Runs whether or not the row was found, so the saved position and filter are
				' restored on both branches.
				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

#End Region	

#Region "GetInfoData"
	''' <summary>
	''' Returns a new Info on each call; changes made to it do not reach the entity.
	''' </summary>
	Public Overloads Function GetInfoData() As ExtratoAuditoriaRecebidasInfo
		' Starts from a fresh Info whose fields keep their defaults until they are copied below.
		Dim tmpInfo as new ExtratoAuditoriaRecebidasInfo()

		' Fields are copied unless the view is at BOF or EOF, which in ADO means it has no current
		' row. In that case the returned Info keeps its default values, with Nothing strings and
		' default dates, so it would fail ValidaDados.
		If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then 
			' The copies read through the typed getters, so each value comes from the current row
			' of the entity.
			tmpInfo.DataAudExa_ear = Me.DataAudExa_ear 
			tmpInfo.NumExa_ear = Me.NumExa_ear 
			tmpInfo.Num_ear = Me.Num_ear 
			tmpInfo.Empresa_ear = Me.Empresa_ear 
			tmpInfo.Obra_ear = Me.Obra_ear 
			tmpInfo.NumVend_ear = Me.NumVend_ear 
			tmpInfo.NumParc_ear = Me.NumParc_ear 
			tmpInfo.ParcType_ear = Me.ParcType_ear 
			tmpInfo.Tipo_ear = Me.Tipo_ear 
			tmpInfo.NumParcGer_ear = Me.NumParcGer_ear 
			tmpInfo.Valor_ear = Me.Valor_ear 
			tmpInfo.DataVencimento_ear = Me.DataVencimento_ear 
			tmpInfo.DataRecebimento_ear = Me.DataRecebimento_ear
		End If
		Return tmpInfo
	End Function
#End Region

#Region "Parameters"
	''' <summary>
	''' Hidden from COM; .NET code uses these properties to build commands, where conditions,
	''' aggregates and join conditions.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public class Parameters 
		
		''' <summary>
		''' Each read calls CriaADODBAParameter again; the property keeps no stored instance.
		''' </summary>
		Public Shared ReadOnly Property DataAudExa_ear As Parameter
			Get
				' The @ prefix matters: GetInsertCommand strips it to get the column name, and
				' AddJoinCondition strips it to build join condition keys. Size 0 is passed for
				' this fixed-size type.
				Return UAUADODBUtil.CriaADODBAParameter("@DataAudExa_ear", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumExa_ear As Parameter
			Get
				' Int parameter, the same type used for every Integer column of the entity.
				Return UAUADODBUtil.CriaADODBAParameter("@NumExa_ear", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Num_ear As Parameter
			Get
				' Int parameter for the third key column.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_ear", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Empresa_ear As Parameter
			Get
				' SmallInt matches the Short type of the Empresa_ear property.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ear", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		''' <summary>
		''' Obra_ear and ParcType_ear are VarChar of length 5, and Tipo_ear is length 3.
		''' </summary>
		Public Shared ReadOnly Property Obra_ear As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_ear", SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumVend_ear As Parameter
			Get
				' Int parameter, as for the other Integer columns.
				Return UAUADODBUtil.CriaADODBAParameter("@NumVend_ear", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumParc_ear As Parameter
			Get
				' Int parameter for NumParc_ear.
				Return UAUADODBUtil.CriaADODBAParameter("@NumParc_ear", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ParcType_ear As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ParcType_ear", SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property Tipo_ear As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_ear", SqlDbType.VarChar, 3)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumParcGer_ear As Parameter
			Get
				' Int parameter for NumParcGer_ear.
				Return UAUADODBUtil.CriaADODBAParameter("@NumParcGer_ear", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Valor_ear As Parameter
			Get
				' Valor_ear is the only parameter declared with an ADO DataTypeEnum and two size
				' arguments, 18 and 6, instead of a SqlDbType with one size.
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_ear", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataVencimento_ear As Parameter
			Get
				' DateTime with size 0, like the other two date parameters.
				Return UAUADODBUtil.CriaADODBAParameter("@DataVencimento_ear", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataRecebimento_ear As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataRecebimento_ear", SqlDbType.DateTime, 0)
			End Get
		End Property
		
	
	End Class
#End Region	

#Region "ExtratoAuditoriaRecebidasColumnNames"
	''' <summary>
	''' COM-visible list of column names. ColumnNames below holds the same strings as constants for
	''' .NET callers and is hidden from COM.
	''' </summary>
	<ComClass()>
	Public Class ExtratoAuditoriaRecebidasColumnNames

		''' <summary>
		''' Each property returns the column name as a literal; the values must stay equal to the
		''' ColumnNames constants.
		''' </summary>
		Public ReadOnly Property DataAudExa_ear() As String
			Get
				Return "DataAudExa_ear"
			End Get
		End Property

		Public ReadOnly Property NumExa_ear() As String
			Get
				Return "NumExa_ear"
			End Get
		End Property

		Public ReadOnly Property Num_ear() As String
			Get
				Return "Num_ear"
			End Get
		End Property

		Public ReadOnly Property Empresa_ear() As String
			Get
				Return "Empresa_ear"
			End Get
		End Property

		Public ReadOnly Property Obra_ear() As String
			Get
				Return "Obra_ear"
			End Get
		End Property

		Public ReadOnly Property NumVend_ear() As String
			Get
				Return "NumVend_ear"
			End Get
		End Property

		Public ReadOnly Property NumParc_ear() As String
			Get
				Return "NumParc_ear"
			End Get
		End Property

		Public ReadOnly Property ParcType_ear() As String
			Get
				Return "ParcType_ear"
			End Get
		End Property

		Public ReadOnly Property Tipo_ear() As String
			Get
				Return "Tipo_ear"
			End Get
		End Property

		Public ReadOnly Property NumParcGer_ear() As String
			Get
				Return "NumParcGer_ear"
			End Get
		End Property

		Public ReadOnly Property Valor_ear() As String
			Get
				Return "Valor_ear"
			End Get
		End Property

		Public ReadOnly Property DataVencimento_ear() As String
			Get
				Return "DataVencimento_ear"
			End Get
		End Property

		Public ReadOnly Property DataRecebimento_ear() As String
			Get
				Return "DataRecebimento_ear"
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"
''' <summary>
''' Hidden from COM. The typed and s_ properties and the where, aggregate and join builders all use
''' these constants, so each must match the database column name.
''' </summary>
<System.Runtime.InteropServices.ComVisible(false)>
Public Class ColumnNames
		
		Public Const DataAudExa_ear As String = "DataAudExa_ear"
    	
		Public Const NumExa_ear As String = "NumExa_ear"
    	
		Public Const Num_ear As String = "Num_ear"
    	
		Public Const Empresa_ear As String = "Empresa_ear"
    	
		Public Const Obra_ear As String = "Obra_ear"
    	
		Public Const NumVend_ear As String = "NumVend_ear"
    	
		Public Const NumParc_ear As String = "NumParc_ear"
    	
		Public Const ParcType_ear As String = "ParcType_ear"
    	
		Public Const Tipo_ear As String = "Tipo_ear"
    	
		Public Const NumParcGer_ear As String = "NumParcGer_ear"
    	
		Public Const Valor_ear As String = "Valor_ear"
    	
		Public Const DataVencimento_ear As String = "DataVencimento_ear"
    	
		Public Const DataRecebimento_ear As String = "DataRecebimento_ear"
    	
	End Class
#End Region	

#Region "Internal Class Variables" 

	''' <summary>
	''' One Field slot per column, handed to GetField by each typed property.
	''' </summary>
	Private fields As MyFields = New MyFields()
	
	''' <summary>
	''' Holds one Field reference per column; all of them are Nothing when the entity is created.
	''' </summary>
	Private Class MyFields
		Public Property DataAudExa_ear As UAUADODB.Field
		Public Property NumExa_ear As UAUADODB.Field
		Public Property Num_ear As UAUADODB.Field
		Public Property Empresa_ear As UAUADODB.Field
		Public Property Obra_ear As UAUADODB.Field
		Public Property NumVend_ear As UAUADODB.Field
		Public Property NumParc_ear As UAUADODB.Field
		Public Property ParcType_ear As UAUADODB.Field
		Public Property Tipo_ear As UAUADODB.Field
		Public Property NumParcGer_ear As UAUADODB.Field
		Public Property Valor_ear As UAUADODB.Field
		Public Property DataVencimento_ear As UAUADODB.Field
		Public Property DataRecebimento_ear As UAUADODB.Field
	End Class
	
#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Returned by the entity's Where property. Each cached property registers one Equal condition
    ''' on its first read, while TearOff registers a new one on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
	Public Class WhereClause

		''' <summary>
		''' The entity reference gives this clause and its TearOff access to the entity's Query and
		''' QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffWhereParameter = Nothing

		''' <summary>
		''' Created on the first read and then reused; it holds a reference back to this clause.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' Builds conditions without caching; every property read creates a new Equal condition on
		''' its column and adds it to the query.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property DataAudExa_ear() As WhereParameter
				Get
					' Each access creates a new Equal condition and adds it to the query, so
					' reading a TearOff property twice filters the column twice.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAudExa_ear, Parameters.DataAudExa_ear, WhereParameter.Operand.Equal)
					' The table name is passed with the condition, tying it to QuerySource in the
					' query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumExa_ear() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumExa_ear, Parameters.NumExa_ear, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_ear() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ear, Parameters.Num_ear, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_ear() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ear, Parameters.Empresa_ear, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_ear() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ear, Parameters.Obra_ear, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_ear() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_ear, Parameters.NumVend_ear, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParc_ear() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParc_ear, Parameters.NumParc_ear, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ParcType_ear() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ParcType_ear, Parameters.ParcType_ear, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_ear() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_ear, Parameters.Tipo_ear, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGer_ear() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGer_ear, Parameters.NumParcGer_ear, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_ear() As WhereParameter
				Get
					' Valor_ear conditions use the adDouble parameter, the same one the INSERT
					' binds.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_ear, Parameters.Valor_ear, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataVencimento_ear() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataVencimento_ear, Parameters.DataVencimento_ear, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataRecebimento_ear() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataRecebimento_ear, Parameters.DataRecebimento_ear, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		Public ReadOnly Property DataAudExa_ear() As WhereParameter 
			Get
				' Caching makes repeated reads return the same condition, registered once, until
				' WhereClauseReset clears it.
				If _DataAudExa_ear_W Is Nothing Then
					_DataAudExa_ear_W = TearOff.DataAudExa_ear
				End If
				Return _DataAudExa_ear_W
			End Get
		End Property

		''' <summary>
		''' Cached like DataAudExa_ear; the first read registers one Equal condition on NumExa_ear.
		''' </summary>
		Public ReadOnly Property NumExa_ear() As WhereParameter 
			Get
				If _NumExa_ear_W Is Nothing Then
					_NumExa_ear_W = TearOff.NumExa_ear
				End If
				Return _NumExa_ear_W
			End Get
		End Property

		Public ReadOnly Property Num_ear() As WhereParameter 
			Get
				If _Num_ear_W Is Nothing Then
					_Num_ear_W = TearOff.Num_ear
				End If
				Return _Num_ear_W
			End Get
		End Property

		Public ReadOnly Property Empresa_ear() As WhereParameter 
			Get
				If _Empresa_ear_W Is Nothing Then
					_Empresa_ear_W = TearOff.Empresa_ear
				End If
				Return _Empresa_ear_W
			End Get
		End Property

		Public ReadOnly Property Obra_ear() As WhereParameter 
			Get
				If _Obra_ear_W Is Nothing Then
					_Obra_ear_W = TearOff.Obra_ear
				End If
				Return _Obra_ear_W
			End Get
		End Property

		Public ReadOnly Property NumVend_ear() As WhereParameter 
			Get
				If _NumVend_ear_W Is Nothing Then
					_NumVend_ear_W = TearOff.NumVend_ear
				End If
				Return _NumVend_ear_W
			End Get
		End Property

		Public ReadOnly Property NumParc_ear() As WhereParameter 
			Get
				If _NumParc_ear_W Is Nothing Then
					_NumParc_ear_W = TearOff.NumParc_ear
				End If
				Return _NumParc_ear_W
			End Get
		End Property

		Public ReadOnly Property ParcType_ear() As WhereParameter 
			Get
				If _ParcType_ear_W Is Nothing Then
					_ParcType_ear_W = TearOff.ParcType_ear
				End If
				Return _ParcType_ear_W
			End Get
		End Property

		Public ReadOnly Property Tipo_ear() As WhereParameter 
			Get
				If _Tipo_ear_W Is Nothing Then
					_Tipo_ear_W = TearOff.Tipo_ear
				End If
				Return _Tipo_ear_W
			End Get
		End Property

		Public ReadOnly Property NumParcGer_ear() As WhereParameter 
			Get
				If _NumParcGer_ear_W Is Nothing Then
					_NumParcGer_ear_W = TearOff.NumParcGer_ear
				End If
				Return _NumParcGer_ear_W
			End Get
		End Property

		Public ReadOnly Property Valor_ear() As WhereParameter 
			Get
				If _Valor_ear_W Is Nothing Then
					_Valor_ear_W = TearOff.Valor_ear
				End If
				Return _Valor_ear_W
			End Get
		End Property

		Public ReadOnly Property DataVencimento_ear() As WhereParameter 
			Get
				If _DataVencimento_ear_W Is Nothing Then
					_DataVencimento_ear_W = TearOff.DataVencimento_ear
				End If
				Return _DataVencimento_ear_W
			End Get
		End Property

		Public ReadOnly Property DataRecebimento_ear() As WhereParameter 
			Get
				If _DataRecebimento_ear_W Is Nothing Then
					_DataRecebimento_ear_W = TearOff.DataRecebimento_ear
				End If
				Return _DataRecebimento_ear_W
			End Get
		End Property

		''' <summary>
		''' One cache per column for the properties above; WhereClauseReset sets all of them back to
		''' Nothing.
		''' </summary>
		Private _DataAudExa_ear_W As WhereParameter = Nothing
		Private _NumExa_ear_W As WhereParameter = Nothing
		Private _Num_ear_W As WhereParameter = Nothing
		Private _Empresa_ear_W As WhereParameter = Nothing
		Private _Obra_ear_W As WhereParameter = Nothing
		Private _NumVend_ear_W As WhereParameter = Nothing
		Private _NumParc_ear_W As WhereParameter = Nothing
		Private _ParcType_ear_W As WhereParameter = Nothing
		Private _Tipo_ear_W As WhereParameter = Nothing
		Private _NumParcGer_ear_W As WhereParameter = Nothing
		Private _Valor_ear_W As WhereParameter = Nothing
		Private _DataVencimento_ear_W As WhereParameter = Nothing
		Private _DataRecebimento_ear_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the query's where parameters together. Clearing
		''' only the caches would leave the old conditions in the query, and the next read would add
		''' a second one.
		''' </summary>
		Public Sub WhereClauseReset()

		_DataAudExa_ear_W = Nothing
		_NumExa_ear_W = Nothing
		_Num_ear_W = Nothing
		_Empresa_ear_W = Nothing
		_Obra_ear_W = Nothing
		_NumVend_ear_W = Nothing
		_NumParc_ear_W = Nothing
		_ParcType_ear_W = Nothing
		_Tipo_ear_W = Nothing
		_NumParcGer_ear_W = Nothing
		_Valor_ear_W = Nothing
		_DataVencimento_ear_W = Nothing
		_DataRecebimento_ear_W = Nothing
			' The flush acts on the entity's Query, which also holds any conditions added directly
			' through TearOff.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Set once by the constructor; every condition this clause and its TearOff build goes into
		''' this entity's Query.
		''' </summary>
		Private _entity As BusinessEntity
	End Class	

#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Returned by the entity's Aggregate property. It follows the same cached and TearOff
	''' structure as WhereClause, but for aggregate parameters.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class AggregateClause

		''' <summary>
		''' The entity reference gives the aggregate builders access to its Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffAggregateParameter = Nothing

		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Builds aggregate parameters without caching; each property read adds another one to the
		''' query.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property DataAudExa_ear() As AggregateParameter
			Get
				' Each access adds a new aggregate parameter to the query; the cached properties
				' of AggregateClause are the ones that register only once.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAudExa_ear, Parameters.DataAudExa_ear)
				' Unlike the where path, no table name is passed to AddAggregateParameter.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumExa_ear() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumExa_ear, Parameters.NumExa_ear)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_ear() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ear, Parameters.Num_ear)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_ear() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ear, Parameters.Empresa_ear)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_ear() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_ear, Parameters.Obra_ear)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumVend_ear() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_ear, Parameters.NumVend_ear)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParc_ear() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_ear, Parameters.NumParc_ear)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ParcType_ear() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ParcType_ear, Parameters.ParcType_ear)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_ear() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_ear, Parameters.Tipo_ear)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParcGer_ear() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGer_ear, Parameters.NumParcGer_ear)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Valor_ear() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_ear, Parameters.Valor_ear)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataVencimento_ear() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataVencimento_ear, Parameters.DataVencimento_ear)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataRecebimento_ear() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataRecebimento_ear, Parameters.DataRecebimento_ear)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property DataAudExa_ear() As AggregateParameter 
			Get
				' Cached until AggregateClauseReset, so repeated reads add the column's aggregate
				' only once.
				If _DataAudExa_ear_W Is Nothing Then
					_DataAudExa_ear_W = TearOff.DataAudExa_ear
				End If
				Return _DataAudExa_ear_W
			End Get
		End Property

		Public ReadOnly Property NumExa_ear() As AggregateParameter 
			Get
				If _NumExa_ear_W Is Nothing Then
					_NumExa_ear_W = TearOff.NumExa_ear
				End If
				Return _NumExa_ear_W
			End Get
		End Property

		Public ReadOnly Property Num_ear() As AggregateParameter 
			Get
				If _Num_ear_W Is Nothing Then
					_Num_ear_W = TearOff.Num_ear
				End If
				Return _Num_ear_W
			End Get
		End Property

		Public ReadOnly Property Empresa_ear() As AggregateParameter 
			Get
				If _Empresa_ear_W Is Nothing Then
					_Empresa_ear_W = TearOff.Empresa_ear
				End If
				Return _Empresa_ear_W
			End Get
		End Property

		Public ReadOnly Property Obra_ear() As AggregateParameter 
			Get
				If _Obra_ear_W Is Nothing Then
					_Obra_ear_W = TearOff.Obra_ear
				End If
				Return _Obra_ear_W
			End Get
		End Property

		Public ReadOnly Property NumVend_ear() As AggregateParameter 
			Get
				If _NumVend_ear_W Is Nothing Then
					_NumVend_ear_W = TearOff.NumVend_ear
				End If
				Return _NumVend_ear_W
			End Get
		End Property

		Public ReadOnly Property NumParc_ear() As AggregateParameter 
			Get
				If _NumParc_ear_W Is Nothing Then
					_NumParc_ear_W = TearOff.NumParc_ear
				End If
				Return _NumParc_ear_W
			End Get
		End Property

		Public ReadOnly Property ParcType_ear() As AggregateParameter 
			Get
				If _ParcType_ear_W Is Nothing Then
					_ParcType_ear_W = TearOff.ParcType_ear
				End If
				Return _ParcType_ear_W
			End Get
		End Property

		Public ReadOnly Property Tipo_ear() As AggregateParameter 
			Get
				If _Tipo_ear_W Is Nothing Then
					_Tipo_ear_W = TearOff.Tipo_ear
				End If
				Return _Tipo_ear_W
			End Get
		End Property

		Public ReadOnly Property NumParcGer_ear() As AggregateParameter 
			Get
				If _NumParcGer_ear_W Is Nothing Then
					_NumParcGer_ear_W = TearOff.NumParcGer_ear
				End If
				Return _NumParcGer_ear_W
			End Get
		End Property

		Public ReadOnly Property Valor_ear() As AggregateParameter 
			Get
				If _Valor_ear_W Is Nothing Then
					_Valor_ear_W = TearOff.Valor_ear
				End If
				Return _Valor_ear_W
			End Get
		End Property

		Public ReadOnly Property DataVencimento_ear() As AggregateParameter 
			Get
				If _DataVencimento_ear_W Is Nothing Then
					_DataVencimento_ear_W = TearOff.DataVencimento_ear
				End If
				Return _DataVencimento_ear_W
			End Get
		End Property

		Public ReadOnly Property DataRecebimento_ear() As AggregateParameter 
			Get
				If _DataRecebimento_ear_W Is Nothing Then
					_DataRecebimento_ear_W = TearOff.DataRecebimento_ear
				End If
				Return _DataRecebimento_ear_W
			End Get
		End Property

		''' <summary>
		''' Caches for the properties above, all cleared together by AggregateClauseReset.
		''' </summary>
		Private _DataAudExa_ear_W As AggregateParameter = Nothing
		Private _NumExa_ear_W As AggregateParameter = Nothing
		Private _Num_ear_W As AggregateParameter = Nothing
		Private _Empresa_ear_W As AggregateParameter = Nothing
		Private _Obra_ear_W As AggregateParameter = Nothing
		Private _NumVend_ear_W As AggregateParameter = Nothing
		Private _NumParc_ear_W As AggregateParameter = Nothing
		Private _ParcType_ear_W As AggregateParameter = Nothing
		Private _Tipo_ear_W As AggregateParameter = Nothing
		Private _NumParcGer_ear_W As AggregateParameter = Nothing
		Private _Valor_ear_W As AggregateParameter = Nothing
		Private _DataVencimento_ear_W As AggregateParameter = Nothing
		Private _DataRecebimento_ear_W As AggregateParameter = Nothing

		''' <summary>
		''' Caches and the query's aggregate parameters are cleared together, for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_DataAudExa_ear_W = Nothing
		_NumExa_ear_W = Nothing
		_Num_ear_W = Nothing
		_Empresa_ear_W = Nothing
		_Obra_ear_W = Nothing
		_NumVend_ear_W = Nothing
		_NumParc_ear_W = Nothing
		_ParcType_ear_W = Nothing
		_Tipo_ear_W = Nothing
		_NumParcGer_ear_W = Nothing
		_Valor_ear_W = Nothing
		_DataVencimento_ear_W = Nothing
		_DataRecebimento_ear_W = Nothing
			' Clears the query's aggregate parameters after the caches, so no cached property is
			' left pointing at a parameter that was flushed.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Set once by the constructor; every aggregate this clause builds goes into this entity's
		''' Query.
		''' </summary>
		Private _entity As BusinessEntity
	End Class	

#End Region	

#Region "JoinClause"
    ''' <summary>
    ''' JoinsProxy creates one of these per alias lookup, and it adds typed per-column join
    ''' conditions over a stored JoinParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public Class JoinClause

        ''' <summary>
        ''' The clause keeps no conditions of its own; all of them live in the JoinParameter it
        ''' wraps.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            ' JParameter is the stored join from JoinsProxy, and conditions added through this
            ' clause go into its JoinConditions.
            Me._joinparameter = JParameter
        End Sub

        Private _tearOff As TearOffJoinParameter = Nothing

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off receives the JoinParameter directly rather than this clause, so
                    ' the conditions it creates are stored there and outlive this wrapper.
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName as String)
            ' Adds a column of the joined table to the result; ClearResultColumn removes every
            ' column added this way.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the stored conditions and the cached properties together; clearing only the
        ''' dictionary would leave the cached properties returning conditions that are no longer in
        ''' it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._DataAudExa_ear_J = Nothing
            Me._NumExa_ear_J = Nothing
            Me._Num_ear_J = Nothing
            Me._Empresa_ear_J = Nothing
            Me._Obra_ear_J = Nothing
            Me._NumVend_ear_J = Nothing
            Me._NumParc_ear_J = Nothing
            Me._ParcType_ear_J = Nothing
            Me._Tipo_ear_J = Nothing
            Me._NumParcGer_ear_J = Nothing
            Me._Valor_ear_J = Nothing
            Me._DataVencimento_ear_J = Nothing
            Me._DataRecebimento_ear_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition stored under the computed key and creates and stores it on first
        ''' use.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause as _ExtratoAuditoriaRecebidas.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim jc As JoinCondition
            'FromAlias
            Dim JCName As String
            If FromJoinClause Is Nothing Then
                ' Without a source clause the key is the bare column name; for example @Obra_ear
                ' gives Obra_ear, the same key the TearOff properties use.
                JCName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause the key carries its alias; for example alias X and
                ' @Obra_ear give [X].[Obra_ear], so the same column from different joins gives
                ' different conditions.
                JCName = String.Format("[{0}].[{1}]", FromJoinClause._joinparameter.JoinedAlias, ColumnParameter.Name.Replace("@", ""))
            End If
            ' An existing condition is returned unchanged, so the Operand argument only takes
            ' effect when the condition is first created.
            If Me._joinparameter.JoinConditions.ContainsKey(JCName) Then
                jc = Me._joinparameter.JoinConditions(JCName)
            Else
                ' The last argument is Nothing here, while the TearOff properties pass the table
                ' name in that position.
                jc = New JoinCondition(JCName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jc)
            End If
            Return jc
        End Function

        Public ReadOnly Property DataAudExa_ear() As JoinCondition
            Get
                ' Cached per JoinClause instance, so it lasts only as long as this wrapper.
                If Me._DataAudExa_ear_J Is Nothing Then
                    ' The first read returns the condition the tear-off finds or creates in the
                    ' JoinParameter.
                    Me._DataAudExa_ear_J = TearOff.DataAudExa_ear
                End If
                Return Me._DataAudExa_ear_J
            End Get
        End Property

        Public ReadOnly Property NumExa_ear() As JoinCondition
            Get
                If Me._NumExa_ear_J Is Nothing Then
                    Me._NumExa_ear_J = TearOff.NumExa_ear
                End If
                Return Me._NumExa_ear_J
            End Get
        End Property

        Public ReadOnly Property Num_ear() As JoinCondition
            Get
                If Me._Num_ear_J Is Nothing Then
                    Me._Num_ear_J = TearOff.Num_ear
                End If
                Return Me._Num_ear_J
            End Get
        End Property

        Public ReadOnly Property Empresa_ear() As JoinCondition
            Get
                If Me._Empresa_ear_J Is Nothing Then
                    Me._Empresa_ear_J = TearOff.Empresa_ear
                End If
                Return Me._Empresa_ear_J
            End Get
        End Property

        Public ReadOnly Property Obra_ear() As JoinCondition
            Get
                If Me._Obra_ear_J Is Nothing Then
                    Me._Obra_ear_J = TearOff.Obra_ear
                End If
                Return Me._Obra_ear_J
            End Get
        End Property

        Public ReadOnly Property NumVend_ear() As JoinCondition
            Get
                If Me._NumVend_ear_J Is Nothing Then
                    Me._NumVend_ear_J = TearOff.NumVend_ear
                End If
                Return Me._NumVend_ear_J
            End Get
        End Property

        Public ReadOnly Property NumParc_ear() As JoinCondition
            Get
                If Me._NumParc_ear_J Is Nothing Then
                    Me._NumParc_ear_J = TearOff.NumParc_ear
                End If
                Return Me._NumParc_ear_J
            End Get
        End Property

        Public ReadOnly Property ParcType_ear() As JoinCondition
            Get
                If Me._ParcType_ear_J Is Nothing Then
                    Me._ParcType_ear_J = TearOff.ParcType_ear
                End If
                Return Me._ParcType_ear_J
            End Get
        End Property

        Public ReadOnly Property Tipo_ear() As JoinCondition
            Get
                If Me._Tipo_ear_J Is Nothing Then
                    Me._Tipo_ear_J = TearOff.Tipo_ear
                End If
                Return Me._Tipo_ear_J
            End Get
        End Property

        Public ReadOnly Property NumParcGer_ear() As JoinCondition
            Get
                If Me._NumParcGer_ear_J Is Nothing Then
                    Me._NumParcGer_ear_J = TearOff.NumParcGer_ear
                End If
                Return Me._NumParcGer_ear_J
            End Get
        End Property

        Public ReadOnly Property Valor_ear() As JoinCondition
            Get
                If Me._Valor_ear_J Is Nothing Then
                    Me._Valor_ear_J = TearOff.Valor_ear
                End If
                Return Me._Valor_ear_J
            End Get
        End Property

        Public ReadOnly Property DataVencimento_ear() As JoinCondition
            Get
                If Me._DataVencimento_ear_J Is Nothing Then
                    Me._DataVencimento_ear_J = TearOff.DataVencimento_ear
                End If
                Return Me._DataVencimento_ear_J
            End Get
        End Property

        Public ReadOnly Property DataRecebimento_ear() As JoinCondition
            Get
                If Me._DataRecebimento_ear_J Is Nothing Then
                    Me._DataRecebimento_ear_J = TearOff.DataRecebimento_ear
                End If
                Return Me._DataRecebimento_ear_J
            End Get
        End Property

        #Region "TearOff's"
        ''' <summary>
        ''' Reads and fills the JoinParameter's dictionary directly, one Equal condition per column,
        ''' reusing any condition already stored under that column's key.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffJoinParameter

            ''' <summary>
            ''' Holds the JoinParameter whose JoinConditions dictionary the properties below read
            ''' and fill.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
		
	
            Public ReadOnly Property DataAudExa_ear() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Keyed by the bare column name, the same key AddJoinCondition builds when
                    ' FromJoinClause is Nothing, so both paths return one shared condition per
                    ' column.
                    If Me._clause.JoinConditions.ContainsKey("DataAudExa_ear") Then
                        where = Me._clause.JoinConditions("DataAudExa_ear")
                    Else
                        ' The first argument is the ColumnNames constant, the same string as the
                        ' key checked above, and the table name goes in the last position.
                        where = New JoinCondition(ColumnNames.DataAudExa_ear, _ExtratoAuditoriaRecebidas.Parameters.DataAudExa_ear, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoriaRecebidas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumExa_ear() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumExa_ear") Then
                        where = Me._clause.JoinConditions("NumExa_ear")
                    Else
                        where = New JoinCondition(ColumnNames.NumExa_ear, _ExtratoAuditoriaRecebidas.Parameters.NumExa_ear, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoriaRecebidas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_ear() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Num_ear") Then
                        where = Me._clause.JoinConditions("Num_ear")
                    Else
                        where = New JoinCondition(ColumnNames.Num_ear, _ExtratoAuditoriaRecebidas.Parameters.Num_ear, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoriaRecebidas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_ear() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Empresa_ear") Then
                        where = Me._clause.JoinConditions("Empresa_ear")
                    Else
                        where = New JoinCondition(ColumnNames.Empresa_ear, _ExtratoAuditoriaRecebidas.Parameters.Empresa_ear, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoriaRecebidas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ear() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Obra_ear") Then
                        where = Me._clause.JoinConditions("Obra_ear")
                    Else
                        where = New JoinCondition(ColumnNames.Obra_ear, _ExtratoAuditoriaRecebidas.Parameters.Obra_ear, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoriaRecebidas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_ear() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumVend_ear") Then
                        where = Me._clause.JoinConditions("NumVend_ear")
                    Else
                        where = New JoinCondition(ColumnNames.NumVend_ear, _ExtratoAuditoriaRecebidas.Parameters.NumVend_ear, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoriaRecebidas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_ear() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumParc_ear") Then
                        where = Me._clause.JoinConditions("NumParc_ear")
                    Else
                        where = New JoinCondition(ColumnNames.NumParc_ear, _ExtratoAuditoriaRecebidas.Parameters.NumParc_ear, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoriaRecebidas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ParcType_ear() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ParcType_ear") Then
                        where = Me._clause.JoinConditions("ParcType_ear")
                    Else
                        where = New JoinCondition(ColumnNames.ParcType_ear, _ExtratoAuditoriaRecebidas.Parameters.ParcType_ear, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoriaRecebidas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_ear() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Tipo_ear") Then
                        where = Me._clause.JoinConditions("Tipo_ear")
                    Else
                        where = New JoinCondition(ColumnNames.Tipo_ear, _ExtratoAuditoriaRecebidas.Parameters.Tipo_ear, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoriaRecebidas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcGer_ear() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumParcGer_ear") Then
                        where = Me._clause.JoinConditions("NumParcGer_ear")
                    Else
                        where = New JoinCondition(ColumnNames.NumParcGer_ear, _ExtratoAuditoriaRecebidas.Parameters.NumParcGer_ear, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoriaRecebidas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_ear() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Valor_ear") Then
                        where = Me._clause.JoinConditions("Valor_ear")
                    Else
                        ' Valor_ear join conditions carry the adDouble parameter.
                        where = New JoinCondition(ColumnNames.Valor_ear, _ExtratoAuditoriaRecebidas.Parameters.Valor_ear, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoriaRecebidas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataVencimento_ear() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataVencimento_ear") Then
                        where = Me._clause.JoinConditions("DataVencimento_ear")
                    Else
                        where = New JoinCondition(ColumnNames.DataVencimento_ear, _ExtratoAuditoriaRecebidas.Parameters.DataVencimento_ear, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoriaRecebidas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataRecebimento_ear() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataRecebimento_ear") Then
                        where = Me._clause.JoinConditions("DataRecebimento_ear")
                    Else
                        where = New JoinCondition(ColumnNames.DataRecebimento_ear, _ExtratoAuditoriaRecebidas.Parameters.DataRecebimento_ear, "", WhereParameter.Operand.Equal, False, Nothing, "ExtratoAuditoriaRecebidas")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause as JoinParameter
        End Class
        #End Region

        ''' <summary>
        ''' Per-wrapper caches for the properties above; ClearJoinConditions resets all of them.
        ''' </summary>
        Private _DataAudExa_ear_J As JoinCondition = Nothing
        Private _NumExa_ear_J As JoinCondition = Nothing
        Private _Num_ear_J As JoinCondition = Nothing
        Private _Empresa_ear_J As JoinCondition = Nothing
        Private _Obra_ear_J As JoinCondition = Nothing
        Private _NumVend_ear_J As JoinCondition = Nothing
        Private _NumParc_ear_J As JoinCondition = Nothing
        Private _ParcType_ear_J As JoinCondition = Nothing
        Private _Tipo_ear_J As JoinCondition = Nothing
        Private _NumParcGer_ear_J As JoinCondition = Nothing
        Private _Valor_ear_J As JoinCondition = Nothing
        Private _DataVencimento_ear_J As JoinCondition = Nothing
        Private _DataRecebimento_ear_J As JoinCondition = Nothing

        ''' <summary>
        ''' The wrapped join; TearOff and AddJoinCondition both write their conditions into it.
        ''' </summary>
        Private _joinparameter As JoinParameter
    End Class
#End Region

#Region "JoinsProxy"
    ''' <summary>
    ''' Registered with the Query by the Joins property; it adds typed lookup by alias over the
    ''' inherited join list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public Class JoinsProxy
	Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Each read wraps the stored JoinParameter in a new JoinClause. The JoinClause's cached
		''' fields are lost between reads, while conditions stored in the JoinParameter remain. An
		''' alias not in the list gives Nothing.
		''' </summary>
		Default Public Shadows ReadOnly Property Item( ByVal JoinedAlias as string) as _ExtratoAuditoriaRecebidas.JoinClause
			Get				
				' The alias check comes first, so an unknown alias returns Nothing instead of
				' being passed to the base indexer.
				if MyBase.Contains(JoinedAlias) Then
					' Wraps the stored JoinParameter in a new JoinClause for this read only.
					Return new _ExtratoAuditoriaRecebidas.JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
				End If
			End Get
		End Property

	End Class
#End Region	

End Class
