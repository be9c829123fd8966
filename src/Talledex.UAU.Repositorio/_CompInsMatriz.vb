' Maps rows of the query source set in the constructor onto typed and string-form properties, and
' builds the text commands the base entity runs to load, insert, update and delete them. Typed
' properties read and write through the base GetField helpers, while the s_ properties turn an
' empty string into a column null and back. Where, Aggregate and Joins each lazily create one
' helper bound to this entity, and WhereClause registers conditions with the base query on first
' access. The Info-based methods check required fields first, then call the base operations and
' keep the loaded rows in step with the table.
Imports System
Imports System.Data
Imports System.Data.Common
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _CompInsMatriz
	Inherits SqlClientEntity

       ''' <summary>
       ''' Holds one Field slot per column; every typed property passes its slot with the column
       ''' name to the base GetField, so a new column needs a slot here, a typed property and a
       ''' parameter in CreateParameters.
       ''' </summary>
       Private fields As New MyFields()
	Public Sub New() 
           ' QuerySource names the table in the statements built in this class and in every where
           ' parameter registered by TearOffWhereParameter, so it must be set before any of them
           ' run.
           QuerySource = "CompInsMatriz"
       End Sub

	''' <summary>
	''' Adds a blank row through the base only; the Info overload further down adds or reuses a row
	''' and fills it.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew
			
	End Sub
	
	Function LoadAll() As Boolean
		
		' The statement has no placeholders, so Nothing is passed in place of a parameter list.
		Dim params As ListDictionary = Nothing
		
		' Returns the base LoadFromSql result for an unfiltered select over the whole query
		' source.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, params, CommandTypeEnum.adCmdText)
	    
	End Function

       ''' <summary>
       ''' Key arguments come in alphabetical order, matching GetPrimaryKeyFields, while the
       ''' parameters are added as Empresa, Obra, Item, Serv, Prod, Contrato, Ins, the same order
       ''' GetDeleteCommand and CreateParameters use.
       ''' </summary>
       Public Overridable Function LoadByPrimaryKey(ByVal Contrato_CInsM As Integer, ByVal Empresa_CinsM As Int16, ByVal Ins_CinsM As String, ByVal Item_CInsM As String, ByVal Obra_CinsM As String, ByVal Prod_CInsM As Integer, ByVal Serv_CInsM As String) As Boolean

           Dim parms As ListDictionary = New ListDictionary()
           Dim wherePrimaryKey As String = ""
           parms.Add(Parameters.Empresa_CinsM, Empresa_CinsM)
           parms.Add(Parameters.Obra_CinsM, Obra_CinsM)
           parms.Add(Parameters.Item_CInsM, Item_CInsM)
           parms.Add(Parameters.Serv_CInsM, Serv_CInsM)
           parms.Add(Parameters.Prod_CInsM, Prod_CInsM)
           parms.Add(Parameters.Contrato_CInsM, Contrato_CInsM)
           parms.Add(Parameters.Ins_CinsM, Ins_CinsM)

           ' The text UAUADODBUtil.CriaDeclaracaoParametros returns for these parameters is placed
           ' ahead of the select.
           Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
           ' wherePrimaryKey is still empty here, so this line ends with WHERE and the condition
           ' comes from GetWherePrimaryKey below; the final text is the parameter prefix, then
           ' SELECT * FROM [CompInsMatriz] WHERE, then the key condition.
           sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
           wherePrimaryKey = Me.GetWherePrimaryKey()
           Return MyBase.LoadFromSql(sql + wherePrimaryKey, parms, CommandTypeEnum.adCmdText)

       End Function
	
	Private m_sqlcolumnNamesCOM As CompInsMatrizColumnNames
	
	''' <summary>
	''' Creates the column-name object on the first call and returns that same instance on every
	''' later call.
	''' </summary>
	Public Function ColumnNamesCOM() As CompInsMatrizColumnNames
		If m_sqlcolumnNamesCOM Is Nothing Then 
			m_sqlcolumnNamesCOM = New CompInsMatrizColumnNames()
		End If
		
		Return m_sqlcolumnNamesCOM
	End Function
	
	''' <summary>
	''' Each typed property resolves its column through GetField with its MyFields slot and
	''' ColumnNames entry, then reads or writes with the base helper for its type, here the Short
	''' pair for this Int16 column.
	''' </summary>
	Public Overridable Property Empresa_CinsM As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_CinsM, ColumnNames.Empresa_CinsM))
		End Get
		Set ( ByVal value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_CinsM, ColumnNames.Empresa_CinsM), value)
		End Set
	End Property
	Public Overridable Property Obra_CinsM As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_CinsM, ColumnNames.Obra_CinsM))
		End Get
		Set ( ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_CinsM, ColumnNames.Obra_CinsM), value)
		End Set
	End Property
	Public Overridable Property Item_CInsM As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Item_CInsM, ColumnNames.Item_CInsM))
		End Get
		Set ( ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Item_CInsM, ColumnNames.Item_CInsM), value)
		End Set
	End Property
	Public Overridable Property Serv_CInsM As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Serv_CInsM, ColumnNames.Serv_CInsM))
		End Get
		Set ( ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Serv_CInsM, ColumnNames.Serv_CInsM), value)
		End Set
	End Property
	Public Overridable Property Prod_CInsM As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Prod_CInsM, ColumnNames.Prod_CInsM))
		End Get
		Set ( ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Prod_CInsM, ColumnNames.Prod_CInsM), value)
		End Set
	End Property
	Public Overridable Property Contrato_CInsM As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_CInsM, ColumnNames.Contrato_CInsM))
		End Get
		Set ( ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Contrato_CInsM, ColumnNames.Contrato_CInsM), value)
		End Set
	End Property
	Public Overridable Property Ins_CinsM As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Ins_CinsM, ColumnNames.Ins_CinsM))
		End Get
		Set ( ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Ins_CinsM, ColumnNames.Ins_CinsM), value)
		End Set
	End Property
	''' <summary>
	''' Coef and Preco use the Double helpers; the two Data properties below use the DateTime
	''' helpers and Anexos the Byte helpers.
	''' </summary>
	Public Overridable Property Coef_CinsM As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Coef_CinsM, ColumnNames.Coef_CinsM))
		End Get
		Set ( ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Coef_CinsM, ColumnNames.Coef_CinsM), value)
		End Set
	End Property
	Public Overridable Property Preco_CInsM As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Preco_CInsM, ColumnNames.Preco_CInsM))
		End Get
		Set ( ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Preco_CInsM, ColumnNames.Preco_CInsM), value)
		End Set
	End Property
	Public Overridable Property UsrCad_CinsM As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_CinsM, ColumnNames.UsrCad_CinsM))
		End Get
		Set ( ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_CinsM, ColumnNames.UsrCad_CinsM), value)
		End Set
	End Property
	Public Overridable Property DataCad_CInsM As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_CInsM, ColumnNames.DataCad_CInsM))
		End Get
		Set ( ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_CInsM, ColumnNames.DataCad_CInsM), value)
		End Set
	End Property
	Public Overridable Property UsrAlt_CInsM As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_CInsM, ColumnNames.UsrAlt_CInsM))
		End Get
		Set ( ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_CInsM, ColumnNames.UsrAlt_CInsM), value)
		End Set
	End Property
	Public Overridable Property DataAlt_CInsM As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_CInsM, ColumnNames.DataAlt_CInsM))
		End Get
		Set ( ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_CInsM, ColumnNames.DataAlt_CInsM), value)
		End Set
	End Property
	Public Overridable Property Anexos_CInsM As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_CInsM, ColumnNames.Anexos_CInsM))
		End Get
		Set ( ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_CInsM, ColumnNames.Anexos_CInsM), value)
		End Set
	End Property
	
	''' <summary>
	''' Each s_ property returns String.Empty for a null column, and on write stores null for
	''' String.Empty; VB compares a Nothing string equal to String.Empty, so assigning Nothing also
	''' stores null.
	''' </summary>
	Public Overridable Property s_Empresa_CinsM As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_CinsM) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_CinsM, ColumnNames.Empresa_CinsM))
			End If
		End Get
		Set ( ByVal value As String )
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Empresa_CinsM)
			Else
				' Non-empty text is converted by the base SetShortAsString and stored through the
				' typed property, so it follows the same GetField path as a direct Int16
				' assignment.
				Me.Empresa_CinsM = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Obra_CinsM As String
		Get
			If Me.IsColumnNull(ColumnNames.Obra_CinsM) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_CinsM, ColumnNames.Obra_CinsM))
			End If
		End Get
		Set ( ByVal value As String )
			' For text columns an empty string cannot be stored through this property: writing ""
			' stores null, and reading that null gives "" back.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Obra_CinsM)
			Else
				Me.Obra_CinsM = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Item_CInsM As String
		Get
			If Me.IsColumnNull(ColumnNames.Item_CInsM) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_CInsM, ColumnNames.Item_CInsM))
			End If
		End Get
		Set ( ByVal value As String )
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Item_CInsM)
			Else
				Me.Item_CInsM = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Serv_CInsM As String
		Get
			If Me.IsColumnNull(ColumnNames.Serv_CInsM) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Serv_CInsM, ColumnNames.Serv_CInsM))
			End If
		End Get
		Set ( ByVal value As String )
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Serv_CInsM)
			Else
				Me.Serv_CInsM = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Prod_CInsM As String
		Get
			If Me.IsColumnNull(ColumnNames.Prod_CInsM) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Prod_CInsM, ColumnNames.Prod_CInsM))
			End If
		End Get
		Set ( ByVal value As String )
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Prod_CInsM)
			Else
				Me.Prod_CInsM = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Contrato_CInsM As String
		Get
			If Me.IsColumnNull(ColumnNames.Contrato_CInsM) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_CInsM, ColumnNames.Contrato_CInsM))
			End If
		End Get
		Set ( ByVal value As String )
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Contrato_CInsM)
			Else
				Me.Contrato_CInsM = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Ins_CinsM As String
		Get
			If Me.IsColumnNull(ColumnNames.Ins_CinsM) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Ins_CinsM, ColumnNames.Ins_CinsM))
			End If
		End Get
		Set ( ByVal value As String )
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Ins_CinsM)
			Else
				Me.Ins_CinsM = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Coef_CinsM As String
		Get
			If Me.IsColumnNull(ColumnNames.Coef_CinsM) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Coef_CinsM, ColumnNames.Coef_CinsM))
			End If
		End Get
		Set ( ByVal value As String )
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Coef_CinsM)
			Else
				Me.Coef_CinsM = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Preco_CInsM As String
		Get
			If Me.IsColumnNull(ColumnNames.Preco_CInsM) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Preco_CInsM, ColumnNames.Preco_CInsM))
			End If
		End Get
		Set ( ByVal value As String )
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Preco_CInsM)
			Else
				Me.Preco_CInsM = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_UsrCad_CinsM As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_CinsM) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_CinsM, ColumnNames.UsrCad_CinsM))
			End If
		End Get
		Set ( ByVal value As String )
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.UsrCad_CinsM)
			Else
				Me.UsrCad_CinsM = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_DataCad_CInsM As String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_CInsM) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_CInsM, ColumnNames.DataCad_CInsM))
			End If
		End Get
		Set ( ByVal value As String )
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataCad_CInsM)
			Else
				Me.DataCad_CInsM = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_UsrAlt_CInsM As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrAlt_CInsM) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_CInsM, ColumnNames.UsrAlt_CInsM))
			End If
		End Get
		Set ( ByVal value As String )
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.UsrAlt_CInsM)
			Else
				Me.UsrAlt_CInsM = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_DataAlt_CInsM As String
		Get
			If Me.IsColumnNull(ColumnNames.DataAlt_CInsM) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_CInsM, ColumnNames.DataAlt_CInsM))
			End If
		End Get
		Set ( ByVal value As String )
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataAlt_CInsM)
			Else
				Me.DataAlt_CInsM = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Anexos_CInsM As String
		Get
			If Me.IsColumnNull(ColumnNames.Anexos_CInsM) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_CInsM, ColumnNames.Anexos_CInsM))
			End If
		End Get
		Set ( ByVal value As String )
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Anexos_CInsM)
			Else
				Me.Anexos_CInsM = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	
	''' <summary>
	''' Created on the first read of Where and then kept, so every caller adds conditions to one
	''' WhereClause bound to this entity.
	''' </summary>
	Private _whereClause As WhereClause = Nothing 
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then 
				_whereClause = New WhereClause(Me)
			End If
			
			Return _whereClause
		End Get
	End Property
	
	''' <summary>
	''' Same lazy pattern as Where: one AggregateClause per entity, made on the first read and
	''' reused afterward.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing 
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then 
				_aggregateClause = New AggregateClause(Me)
			End If
			
			Return _aggregateClause
		End Get
	End Property
	
	''' <summary>
	''' Builds INSERT INTO [source] (columns) VALUES (?,...) from the parameters CreateParameters
	''' appends, so the column list and the positional ? markers follow the parameter order exactly.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		
		Dim SQLCmd As Command = New CommandClass()
		Dim newCols, newParams As New System.Text.StringBuilder()
		
		SQLCmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(SQLCmd)
		For Each p As Parameter In SQLCmd.Parameters
			newCols.Append("[")
			' The column name is the parameter name with every @ removed; a parameter named
			' @Obra_CinsM yields [Obra_CinsM].
			newCols.Append(p.Name.Replace("@", ""))
			newCols.Append("],")
			newParams.Append("?,")
		Next
		
		' ToString(0, Length - 1) drops the trailing comma: with two parameters "[A],[B]," becomes
		' "[A],[B]" and "?,?," becomes "?,?". CreateParameters always appends fourteen parameters,
		' so neither builder is empty here.
		SQLCmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, newCols.ToString(0, newCols.Length - 1), newParams.ToString(0, newParams.Length - 1))
		Return SQLCmd
		
	End Function
	
	''' <summary>
	''' Uses the same fourteen parameters as the insert and leaves the statement text to the base
	''' GetSQLUpdate, which receives the filled parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		
		Dim SQLCmd As Command = New CommandClass()
			
		SQLCmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(SQLCmd)
		SQLCmd.CommandText = Me.GetSQLUpdate(SQLCmd.Parameters)
		
		Return SQLCmd
		
	End Function

       ''' <summary>
       ''' Only the seven key parameters are appended, in the order LoadByPrimaryKey adds them, and
       ''' the text is the parameter prefix followed by the DELETE with the condition from
       ''' GetWherePrimaryKey.
       ''' </summary>
       Protected Overrides Function GetDeleteCommand() As Command
           Dim wherePrimaryKey As New System.Text.StringBuilder()
           Dim SQLCmd As Command = New CommandClass()
           SQLCmd.CommandType = CommandTypeEnum.adCmdText
           SQLCmd.Parameters.Append(Parameters.Empresa_CinsM)
           SQLCmd.Parameters.Append(Parameters.Obra_CinsM)
           SQLCmd.Parameters.Append(Parameters.Item_CInsM)
           SQLCmd.Parameters.Append(Parameters.Serv_CInsM)
           SQLCmd.Parameters.Append(Parameters.Prod_CInsM)
           SQLCmd.Parameters.Append(Parameters.Contrato_CInsM)
           SQLCmd.Parameters.Append(Parameters.Ins_CinsM)
           SQLCmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(SQLCmd)
           SQLCmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
           Return SQLCmd
       End Function
	
	''' <summary>
	''' Appends all fourteen column parameters, key columns first; GetInsertCommand takes both
	''' column names and marker count from this list, so this order decides which value lands in
	''' which column.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

           cmd.Parameters.Append(Parameters.Empresa_CinsM)
           cmd.Parameters.Append(Parameters.Obra_CinsM)
           cmd.Parameters.Append(Parameters.Item_CInsM)
           cmd.Parameters.Append(Parameters.Serv_CInsM)
           cmd.Parameters.Append(Parameters.Prod_CInsM)
           cmd.Parameters.Append(Parameters.Contrato_CInsM)
           cmd.Parameters.Append(Parameters.Ins_CinsM)
           cmd.Parameters.Append(Parameters.Coef_CinsM)
           cmd.Parameters.Append(Parameters.Preco_CInsM)
           cmd.Parameters.Append(Parameters.UsrCad_CinsM)
           cmd.Parameters.Append(Parameters.DataCad_CInsM)
           cmd.Parameters.Append(Parameters.UsrAlt_CInsM)
           cmd.Parameters.Append(Parameters.DataAlt_CInsM)
           cmd.Parameters.Append(Parameters.Anexos_CInsM)
			
	End Sub
	
    ''' <summary>
    ''' Lists the seven key columns alphabetically, the order of the arguments of LoadByPrimaryKey
    ''' and the key-based Delete, which differs from the order the key parameters are appended.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() { "Contrato_CInsM",  "Empresa_CinsM",  "Ins_CinsM",  "Item_CInsM",  "Obra_CinsM",  "Prod_CInsM",  "Serv_CInsM" }
	End Function

	''' <summary>
	''' Puts the cursor on the zero-based row Index by rewinding and stepping forward. Index 0
	''' or below stays on the first row, and Index 2 steps twice to reach the third row. Index
	''' at or above RowCount steps RowCount - 1 times; with RowCount 3 that ends on the last
	''' row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' With RowCount 0, any Index of 0 or more takes this branch; the loop then runs from 0 to
		' -2, so it runs no times and the cursor is only rewound.
		If Index >= Me.RowCount Then
				Me.Rewind()
				For i As Integer = 0 To Me.RowCount - 2
					Me.MoveNext()
				Next
				Exit Sub
			End If
			If Index <= 0 Then
				Me.Rewind()
			Else
				Me.Rewind()
				For i As Integer = 0 To (Index - 1)
					Me.MoveNext()
				Next
			End If
	End Sub

	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is created and passed to the base query through SetJoins only once; later
			' reads return the same list, so joins added through it are the ones the query holds.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	''' <summary>
	''' Holder of one Field per column, used only as the first argument of GetField in the typed
	''' properties.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_CinsM As Field
		Public Property Obra_CinsM As Field
		Public Property Item_CInsM As Field
		Public Property Serv_CInsM As Field
		Public Property Prod_CInsM As Field
		Public Property Contrato_CInsM As Field
		Public Property Ins_CinsM As Field
		Public Property Coef_CinsM As Field
		Public Property Preco_CInsM As Field
		Public Property UsrCad_CinsM As Field
		Public Property DataCad_CInsM As Field
		Public Property UsrAlt_CInsM As Field
		Public Property DataAlt_CInsM As Field
		Public Property Anexos_CInsM As Field
	End Class
	
#Region "Where Clause"
   Partial Public Class WhereClause
       
	''' <summary>
	''' The entity whose Query receives every condition; TearOffWhereParameter reads this private
	''' field directly, which VB allows from a nested class.
	''' </summary>
	Private _entity As BusinessEntity
	Private _Empresa_CinsM_W As WhereParameter = Nothing 
	Private _Obra_CinsM_W As WhereParameter = Nothing 
	Private _Item_CInsM_W As WhereParameter = Nothing 
	Private _Serv_CInsM_W As WhereParameter = Nothing 
	Private _Prod_CInsM_W As WhereParameter = Nothing 
	Private _Contrato_CInsM_W As WhereParameter = Nothing 
	Private _Ins_CinsM_W As WhereParameter = Nothing 
	Private _Coef_CinsM_W As WhereParameter = Nothing 
	Private _Preco_CInsM_W As WhereParameter = Nothing 
	Private _UsrCad_CinsM_W As WhereParameter = Nothing 
	Private _DataCad_CInsM_W As WhereParameter = Nothing 
	Private _UsrAlt_CInsM_W As WhereParameter = Nothing 
	Private _DataAlt_CInsM_W As WhereParameter = Nothing 
	Private _Anexos_CInsM_W As WhereParameter = Nothing 
	
	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub
	
	''' <summary>
	''' Created on first use; every read of one of its properties builds and registers a new
	''' condition, so repeated reads add repeated conditions.
	''' </summary>
	Private m_tearOff As TearOffWhereParameter
	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			If m_tearOff Is Nothing Then
				m_tearOff = New TearOffWhereParameter(Me)
			End If
			
			Return m_tearOff
		End Get
	End Property
	
	''' <summary>
	''' Each property here caches the first WhereParameter it gets from TearOff, so reading
	''' Where.Empresa_CinsM twice registers one condition, while reading TearOff.Empresa_CinsM twice
	''' registers two.
	''' </summary>
	Public ReadOnly Property Empresa_CinsM() As WhereParameter 
		Get
			If _Empresa_CinsM_W Is Nothing Then
				_Empresa_CinsM_W = TearOff.Empresa_CinsM
			End If
			
			Return _Empresa_CinsM_W
		End Get
		
	End Property
	
	Public ReadOnly Property Obra_CinsM() As WhereParameter 
		Get
			If _Obra_CinsM_W Is Nothing Then
				_Obra_CinsM_W = TearOff.Obra_CinsM
			End If
			
			Return _Obra_CinsM_W
		End Get
		
	End Property
	
	Public ReadOnly Property Item_CInsM() As WhereParameter 
		Get
			If _Item_CInsM_W Is Nothing Then
				_Item_CInsM_W = TearOff.Item_CInsM
			End If
			
			Return _Item_CInsM_W
		End Get
		
	End Property
	
	Public ReadOnly Property Serv_CInsM() As WhereParameter 
		Get
			If _Serv_CInsM_W Is Nothing Then
				_Serv_CInsM_W = TearOff.Serv_CInsM
			End If
			
			Return _Serv_CInsM_W
		End Get
		
	End Property
	
	Public ReadOnly Property Prod_CInsM() As WhereParameter 
		Get
			If _Prod_CInsM_W Is Nothing Then
				_Prod_CInsM_W = TearOff.Prod_CInsM
			End If
			
			Return _Prod_CInsM_W
		End Get
		
	End Property
	
	Public ReadOnly Property Contrato_CInsM() As WhereParameter 
		Get
			If _Contrato_CInsM_W Is Nothing Then
				_Contrato_CInsM_W = TearOff.Contrato_CInsM
			End If
			
			Return _Contrato_CInsM_W
		End Get
		
	End Property
	
	Public ReadOnly Property Ins_CinsM() As WhereParameter 
		Get
			If _Ins_CinsM_W Is Nothing Then
				_Ins_CinsM_W = TearOff.Ins_CinsM
			End If
			
			Return _Ins_CinsM_W
		End Get
		
	End Property
	
	Public ReadOnly Property Coef_CinsM() As WhereParameter 
		Get
			If _Coef_CinsM_W Is Nothing Then
				_Coef_CinsM_W = TearOff.Coef_CinsM
			End If
			
			Return _Coef_CinsM_W
		End Get
		
	End Property
	
	Public ReadOnly Property Preco_CInsM() As WhereParameter 
		Get
			If _Preco_CInsM_W Is Nothing Then
				_Preco_CInsM_W = TearOff.Preco_CInsM
			End If
			
			Return _Preco_CInsM_W
		End Get
		
	End Property
	
	Public ReadOnly Property UsrCad_CinsM() As WhereParameter 
		Get
			If _UsrCad_CinsM_W Is Nothing Then
				_UsrCad_CinsM_W = TearOff.UsrCad_CinsM
			End If
			
			Return _UsrCad_CinsM_W
		End Get
		
	End Property
	
	Public ReadOnly Property DataCad_CInsM() As WhereParameter 
		Get
			If _DataCad_CInsM_W Is Nothing Then
				_DataCad_CInsM_W = TearOff.DataCad_CInsM
			End If
			
			Return _DataCad_CInsM_W
		End Get
		
	End Property
	
	Public ReadOnly Property UsrAlt_CInsM() As WhereParameter 
		Get
			If _UsrAlt_CInsM_W Is Nothing Then
				_UsrAlt_CInsM_W = TearOff.UsrAlt_CInsM
			End If
			
			Return _UsrAlt_CInsM_W
		End Get
		
	End Property
	
	Public ReadOnly Property DataAlt_CInsM() As WhereParameter 
		Get
			If _DataAlt_CInsM_W Is Nothing Then
				_DataAlt_CInsM_W = TearOff.DataAlt_CInsM
			End If
			
			Return _DataAlt_CInsM_W
		End Get
		
	End Property
	
	Public ReadOnly Property Anexos_CInsM() As WhereParameter 
		Get
			If _Anexos_CInsM_W Is Nothing Then
				_Anexos_CInsM_W = TearOff.Anexos_CInsM
			End If
			
			Return _Anexos_CInsM_W
		End Get
		
	End Property
	
	''' <summary>
	''' Clears every cached parameter before flushing the query's where parameters; without the
	''' clearing, the properties would keep returning parameters removed from the query instead of
	''' registering new ones.
	''' </summary>
	Public Sub WhereClauseReset()

		_Empresa_CinsM_W = Nothing
		_Obra_CinsM_W = Nothing
		_Item_CInsM_W = Nothing
		_Serv_CInsM_W = Nothing
		_Prod_CInsM_W = Nothing
		_Contrato_CInsM_W = Nothing
		_Ins_CinsM_W = Nothing
		_Coef_CinsM_W = Nothing
		_Preco_CInsM_W = Nothing
		_UsrCad_CinsM_W = Nothing
		_DataCad_CInsM_W = Nothing
		_UsrAlt_CInsM_W = Nothing
		_DataAlt_CInsM_W = Nothing
		_Anexos_CInsM_W = Nothing
			Me._entity.Query.FlushWhereParameters()
		
	End Sub

	
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class TearOffWhereParameter
		
		Private _clause as WhereClause
		
		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
				
		End Sub
	
			
		''' <summary>
		''' Builds an Equal condition for the column with its parameter and adds it to the entity's
		''' query under QuerySource, on every read.
		''' </summary>
		Public ReadOnly Property Empresa_CinsM() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_CinsM, Parameters.Empresa_CinsM, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_CinsM() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_CinsM, Parameters.Obra_CinsM, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Item_CInsM() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_CInsM, Parameters.Item_CInsM, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Serv_CInsM() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_CInsM, Parameters.Serv_CInsM, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Prod_CInsM() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_CInsM, Parameters.Prod_CInsM, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Contrato_CInsM() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_CInsM, Parameters.Contrato_CInsM, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Ins_CinsM() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Ins_CinsM, Parameters.Ins_CinsM, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Coef_CinsM() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Coef_CinsM, Parameters.Coef_CinsM, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Preco_CInsM() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Preco_CInsM, Parameters.Preco_CInsM, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_CinsM() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_CinsM, Parameters.UsrCad_CinsM, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_CInsM() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_CInsM, Parameters.DataCad_CInsM, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_CInsM() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_CInsM, Parameters.UsrAlt_CInsM, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_CInsM() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_CInsM, Parameters.DataAlt_CInsM, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_CInsM() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_CInsM, Parameters.Anexos_CInsM, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		
	End Class

End Class
#End Region	

   ''' <summary>
   ''' Runs the required-field checks and lets any exception through unchanged; Throw without an
   ''' argument keeps the original stack trace.
   ''' </summary>
   Private Sub ValidaDados(ByVal objCompInsMatrizInfo As CompInsMatrizInfo)
       Try
           ValidaDadosNotNull(objCompInsMatrizInfo)
       Catch ex As Exception
           Throw
       End Try
   End Sub

   Private Sub ValidaDELETE(ByVal Contrato_CInsM As Integer, ByVal Empresa_CinsM As Int16, ByVal Ins_CinsM As String, ByVal Item_CInsM As String, ByVal Obra_CinsM As String, ByVal Prod_CInsM As Integer, ByVal Serv_CInsM As String)

   End Sub

   Private Sub ValidaDadosNotNull(ByVal objCompInsMatrizInfo As CompInsMatrizInfo)
       ' Names of missing required fields build up here, each followed by a comma; with Obra_CinsM
       ' and UsrCad_CinsM both Nothing the text is "Obra_CinsM,UsrCad_CinsM,".
       Dim camposInvalidos As String = ""
       Try
           ' Only the text fields are tested for Nothing; the numeric fields are not checked here.
           If objCompInsMatrizInfo.Obra_CinsM Is Nothing Then
               camposInvalidos &= "Obra_CinsM,"
           End If
           If objCompInsMatrizInfo.Item_CInsM Is Nothing Then
               camposInvalidos &= "Item_CInsM,"
           End If
           If objCompInsMatrizInfo.Serv_CInsM Is Nothing Then
               camposInvalidos &= "Serv_CInsM,"
           End If
           If objCompInsMatrizInfo.Ins_CinsM Is Nothing Then
               camposInvalidos &= "Ins_CinsM,"
           End If
           If objCompInsMatrizInfo.UsrCad_CinsM Is Nothing Then
               camposInvalidos &= "UsrCad_CinsM,"
           End If
           ' DataCad_CInsM is compared with a fixed midnight value rather than with Nothing.
           If objCompInsMatrizInfo.DataCad_CInsM = CDate("#12:00:00 AM#") Then
               camposInvalidos &= "DataCad_CInsM,"
           End If
           ' All missing fields are reported together in one ExceptionValoresInvalidos, so the
           ' caller sees every gap at once rather than only the first.
           If camposInvalidos <> "" Then
               Throw New ExceptionValoresInvalidos("", camposInvalidos)
           End If
       Catch ex As Exception
           Throw
       End Try
   End Sub

   ''' <summary>
   ''' Validation runs first, so no row is added or changed when a required field is missing.
   ''' </summary>
   Public Overloads Sub AddNew(ByVal objCompInsMatrizInfo As CompInsMatrizInfo)
       Try
           ValidaDados(objCompInsMatrizInfo)
           ' When rows are loaded, a row with the same key is reused: FindByPrimaryKey moves to it
           ' and only EOF, meaning no match, adds a row; re-adding an info whose seven key values
           ' already exist overwrites that row instead of duplicating it.
           If (RowCount <> 0) Then
               MyBase.FindByPrimaryKey(objCompInsMatrizInfo)
               If (DefaultView.EOF = True) Then
                   MyBase.AddNew()
               End If
           Else
               ' An empty recordset cannot hold a match, so a row is added without searching.
               MyBase.AddNew()
           End If
           ' Every column below is written to whichever row is current, the found one or the one
           ' just added.
           Me.Empresa_CinsM = objCompInsMatrizInfo.Empresa_CinsM
           Me.Obra_CinsM = objCompInsMatrizInfo.Obra_CinsM
           Me.Item_CInsM = objCompInsMatrizInfo.Item_CInsM
           Me.Serv_CInsM = objCompInsMatrizInfo.Serv_CInsM
           Me.Prod_CInsM = objCompInsMatrizInfo.Prod_CInsM
           Me.Contrato_CInsM = objCompInsMatrizInfo.Contrato_CInsM
           Me.Ins_CinsM = objCompInsMatrizInfo.Ins_CinsM
           Me.Coef_CinsM = objCompInsMatrizInfo.Coef_CinsM
           Me.Preco_CInsM = objCompInsMatrizInfo.Preco_CInsM
           Me.UsrCad_CinsM = objCompInsMatrizInfo.UsrCad_CinsM
           Me.DataCad_CInsM = objCompInsMatrizInfo.DataCad_CInsM
           ' The three optional columns are set to column null when the info marks them null, and
           ' copied by value otherwise.
           If objCompInsMatrizInfo.IsColumnNull(objCompInsMatrizInfo.ColumnNames().UsrAlt_CInsM) = True Then
               MyBase.SetColumnNull(objCompInsMatrizInfo.ColumnNames().UsrAlt_CInsM)
           Else
               Me.UsrAlt_CInsM = objCompInsMatrizInfo.UsrAlt_CInsM
           End If
           If objCompInsMatrizInfo.IsColumnNull(objCompInsMatrizInfo.ColumnNames().DataAlt_CInsM) = True Then
               MyBase.SetColumnNull(objCompInsMatrizInfo.ColumnNames().DataAlt_CInsM)
           Else
               Me.DataAlt_CInsM = objCompInsMatrizInfo.DataAlt_CInsM
           End If
           If objCompInsMatrizInfo.IsColumnNull(objCompInsMatrizInfo.ColumnNames().Anexos_CInsM) = True Then
               MyBase.SetColumnNull(objCompInsMatrizInfo.ColumnNames().Anexos_CInsM)
           Else
               Me.Anexos_CInsM = objCompInsMatrizInfo.Anexos_CInsM
           End If


       Catch ex As Exception
           Throw
       End Try
   End Sub

   ''' <summary>
   ''' ValidaDados throws on a missing required field, so such an info never reaches the base
   ''' insert.
   ''' </summary>
   Public Sub Insert(ByVal objCompInsMatrizInfo As CompInsMatrizInfo)

       Try
           ValidaDados(objCompInsMatrizInfo)
           MyBase.Insert(objCompInsMatrizInfo)
       Catch ex As Exception
           Throw
       End Try
      
   End Sub

   ''' <summary>
   ''' Same sequence as Insert, ending in the base Alter instead.
   ''' </summary>
   Public Sub Alter(ByVal objCompInsMatrizInfo As CompInsMatrizInfo)

       Try
           ValidaDados(objCompInsMatrizInfo)
           MyBase.Alter(objCompInsMatrizInfo)
       Catch ex As Exception
           Throw
       End Try
      
   End Sub

   ''' <summary>
   ''' Fills a fresh info with only the seven key values and passes it to the Info overload, so
   ''' every other field stays at its default.
   ''' </summary>
   Public Sub Delete(ByVal Contrato_CInsM As Integer, ByVal Empresa_CinsM As Int16, ByVal Ins_CinsM As String, ByVal Item_CInsM As String, ByVal Obra_CinsM As String, ByVal Prod_CInsM As Integer, ByVal Serv_CInsM As String)

       Try

           ValidaDELETE(Contrato_CInsM, Empresa_CinsM, Ins_CinsM, Item_CInsM, Obra_CinsM, Prod_CInsM, Serv_CInsM)
           Dim objCompInsMatrizInfo As CompInsMatrizInfo = New CompInsMatrizInfo()
           objCompInsMatrizInfo.Empresa_CinsM = Empresa_CinsM
           objCompInsMatrizInfo.Obra_CinsM = Obra_CinsM
           objCompInsMatrizInfo.Item_CInsM = Item_CInsM
           objCompInsMatrizInfo.Serv_CInsM = Serv_CInsM
           objCompInsMatrizInfo.Prod_CInsM = Prod_CInsM
           objCompInsMatrizInfo.Contrato_CInsM = Contrato_CInsM
           objCompInsMatrizInfo.Ins_CinsM = Ins_CinsM
           Me.Delete(objCompInsMatrizInfo)
       Catch ex As Exception
           Throw
       End Try
   End Sub

   Public Sub Delete(ByVal objCompInsMatrizInfo As CompInsMatrizInfo)

       Dim objCompInsMatriz As CompInsMatriz = New CompInsMatriz()
       Try

           ValidaDELETE(objCompInsMatrizInfo.Contrato_CInsM, objCompInsMatrizInfo.Empresa_CinsM, objCompInsMatrizInfo.Ins_CinsM, objCompInsMatrizInfo.Item_CInsM, objCompInsMatrizInfo.Obra_CinsM, objCompInsMatrizInfo.Prod_CInsM, objCompInsMatrizInfo.Serv_CInsM)
           ' The base delete runs first; the loaded rows are touched only afterward, and only when
           ' any are loaded.
           MyBase.Delete(objCompInsMatrizInfo)
           If (Me.RowCount <> 0) Then
               ' ArmazenarPosicaoEFiltro is called before the search moves the cursor, and the
               ' matching RestaurarPosicaoFiltro call runs after it whether or not a row was
               ' found.
               ArmazenarPosicaoEFiltro()
               ' The search uses a new info carrying just the seven key fields.
               Dim InfoDados As New CompInsMatrizInfo()
               InfoDados.Empresa_CinsM = objCompInsMatrizInfo.Empresa_CinsM
               InfoDados.Obra_CinsM = objCompInsMatrizInfo.Obra_CinsM
               InfoDados.Item_CInsM = objCompInsMatrizInfo.Item_CInsM
               InfoDados.Serv_CInsM = objCompInsMatrizInfo.Serv_CInsM
               InfoDados.Prod_CInsM = objCompInsMatrizInfo.Prod_CInsM
               InfoDados.Contrato_CInsM = objCompInsMatrizInfo.Contrato_CInsM
               InfoDados.Ins_CinsM = objCompInsMatrizInfo.Ins_CinsM
               MyBase.FindByPrimaryKey(InfoDados)
               ' When the deleted key is also among the loaded rows, that row is deleted from the
               ' view and AcceptChanges is applied to it, so the in-memory rows match the table.
               If (DefaultView.EOF = False) Then
                   DefaultView.Delete(AffectEnum.adAffectCurrent)
                   Me.AcceptChanges(AffectEnum.adAffectCurrent)
               End If

               RestaurarPosicaoFiltro()
           End If

       Catch ex As Exception
           Throw
       End Try
   End Sub

   ''' <summary>
   ''' Always returns a fresh info. When the recordset has no current row, with BOF or EOF set,
   ''' every property keeps its default.
   ''' </summary>
   Public Function GetInfoData() As CompInsMatrizInfo
       Dim objCompInsMatrizInfo As CompInsMatrizInfo = New CompInsMatrizInfo()
       ' Properties are copied only when the cursor is on a row, neither before the first nor past
       ' the last.
       If Not ((DefaultView.EOF = True) OrElse (DefaultView.BOF = True)) Then
           objCompInsMatrizInfo.Empresa_CinsM = Me.Empresa_CinsM
           objCompInsMatrizInfo.Obra_CinsM = Me.Obra_CinsM
           objCompInsMatrizInfo.Item_CInsM = Me.Item_CInsM
           objCompInsMatrizInfo.Serv_CInsM = Me.Serv_CInsM
           objCompInsMatrizInfo.Prod_CInsM = Me.Prod_CInsM
           objCompInsMatrizInfo.Contrato_CInsM = Me.Contrato_CInsM
           objCompInsMatrizInfo.Ins_CinsM = Me.Ins_CinsM
           objCompInsMatrizInfo.Coef_CinsM = Me.Coef_CinsM
           objCompInsMatrizInfo.Preco_CInsM = Me.Preco_CInsM
           objCompInsMatrizInfo.UsrCad_CinsM = Me.UsrCad_CinsM
           objCompInsMatrizInfo.DataCad_CInsM = Me.DataCad_CInsM
           ' The three optional columns are copied only when not null, so a null leaves the info's
           ' own default in place.
           If Not IsColumnNull(ColumnNames.UsrAlt_CInsM) Then
               objCompInsMatrizInfo.UsrAlt_CInsM = Me.UsrAlt_CInsM
           End If
           If Not IsColumnNull(ColumnNames.DataAlt_CInsM) Then
               objCompInsMatrizInfo.DataAlt_CInsM = Me.DataAlt_CInsM
           End If
           If Not IsColumnNull(ColumnNames.Anexos_CInsM) Then
               objCompInsMatrizInfo.Anexos_CInsM = Me.Anexos_CInsM
           End If

       End If
       Return objCompInsMatrizInfo

   End Function

End Class
