' Maps the DescItensContrato table onto an ADO recordset entity. Typed properties read and write
' the columns of the current row, their string twins turn an empty string into NULL, and the
' protected command builders give the base class the INSERT, UPDATE and DELETE statements it runs.
' Rows are loaded through LoadAll or LoadByPrimaryKey, which both pass SQL text and parameters to
' the base LoadFromSql. After loading, Item and GetInfoData read rows out as DescItensContratoInfo
' objects, while AddNew, Insert, Alter and Delete take such objects back in. The nested Parameters
' and ColumnNames classes hold the shared parameter definitions and column names. Where, Aggregate
' and Joins each create one helper per entity on first read; the per-column properties of those
' helpers register a condition on the entity's Query the first time they are read, and keep doing
' so only once until the matching reset clears their cache.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL

''' <summary>
''' Declared MustInherit, so only a derived class can be created. Nearly every public member reads
''' or writes the base entity's current row, so results depend on where loading, Item or
''' FindByPrimaryKey left the cursor.
''' </summary>
Public MustInherit Class _DescItensContrato
	Inherits SqlClientEntity

	Public Sub New() 
		' QuerySource holds the table name. LoadAll, LoadByPrimaryKey, the INSERT and DELETE
		' builders and every where-condition registration read it, so changing it here changes the
		' table for all of them at once.
		Me.QuerySource = "DescItensContrato"
	End Sub

#Region "AddNew Method"
	''' <summary>
	''' Overrides only to forward to the base AddNew. The overload that takes a
	''' DescItensContratoInfo, further down, chooses between reusing a row and adding one, and then
	''' copies the object's values in.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
#End Region	

#Region "LoadAll Methods"

	''' <summary>
	''' Reads every row of the table with no filter. The parameter dictionary is Nothing because the
	''' statement has no placeholders, and the Boolean comes straight from the base LoadFromSql.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parametros As ListDictionary = Nothing
		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)

	End Function

#End Region

#Region "LoadByPrimaryKey Method"

	''' <summary>
	''' Loads the row that matches all four key values. Each key parameter definition is stored in a
	''' dictionary with its value. The dictionary is turned into a declaration prefix, the SELECT
	''' text is appended after it, and the base LoadFromSql receives both the text and the
	''' dictionary holding the values to bind.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Cod_DescI As String, ByVal Contrato_descI As Integer, ByVal Empresa_descI As Int16, ByVal Item_descI As Int16) As Boolean

		Dim parametros As ListDictionary = New ListDictionary()
		Dim CriterioLocalizar as string = ""

		' The Add calls run in the order Empresa, Contrato, Item, Cod. GetDeleteCommand appends
		' its key parameters in this same order, so both paths emit their declarations in matching
		' order.
		parametros.Add(_DescItensContrato.Parameters.Empresa_descI, Empresa_descI)
		parametros.Add(_DescItensContrato.Parameters.Contrato_descI, Contrato_descI)
		parametros.Add(_DescItensContrato.Parameters.Item_descI, Item_descI)
		parametros.Add(_DescItensContrato.Parameters.Cod_DescI, Cod_DescI)
		' CriaDeclaracaoParametros turns the dictionary into leading text. That text must come
		' before the SELECT, which is why SqlCustom starts with its result and the query is
		' appended afterwards with &=.
		Dim SqlCustom as string = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros)

               ' CriterioLocalizar is still empty at this point, so the text here ends at "WHERE
               ' ". The key condition is assigned on the next line and concatenated only in the
               ' LoadFromSql call. If the assignment were moved below that call, the statement
               ' would end in WHERE with nothing after it.
               SqlCustom &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & CriterioLocalizar
               CriterioLocalizar = GetWherePrimaryKey()
               ' The final text is the declarations, then SELECT * FROM [DescItensContrato] WHERE,
               ' then the GetWherePrimaryKey result. The dictionary supplies the four key values
               ' for it.
               Return MyBase.LoadFromSql(SqlCustom & criteriolocalizar, parametros, CommandTypeEnum.adCmdText)
       End Function
#End Region		

#Region "ColumnNames Proxy Singleton"
	''' <summary>
	''' Per-instance cache for the COM-visible column-name object. It is created on the first
	''' ColumnNamesCOM call and reused afterwards.
	''' </summary>
	Private m_proxy As _DescItensContrato.DescItensContratoColumnNames
	''' <summary>
	''' Shadows a base member of the same name. It returns the cached DescItensContratoColumnNames,
	''' whose properties give the same strings as the ColumnNames constants.
	''' </summary>
	Public Shadows Function ColumnNamesCOM() As _DescItensContrato.DescItensContratoColumnNames

		If m_proxy Is Nothing Then
			m_proxy = New _DescItensContrato.DescItensContratoColumnNames
		End If
		Return m_proxy
	End Function
#End Region

#Region "Properties" 
	''' <summary>
	''' Holds one Field slot per column. Each typed property passes its slot to the base GetField
	''' together with the column name, so the slot and the name must stay paired when a column is
	''' added or renamed.
	''' </summary>
	Private fields As New MyFields
''' <summary>
''' Every typed property follows this pattern. The getter asks GetField for the column in the
''' current row and converts it with the matching Get method, and the setter writes through the
''' matching Set method. The property type decides which converter is used (Short, Integer, Double,
''' DateTime, String or Boolean), so the type and the converter have to change together.
''' </summary>
Public Overridable	Property Empresa_descI() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_descI, ColumnNames.Empresa_descI))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.Empresa_descI, ColumnNames.Empresa_descI), Value)
		End Set
	End Property
Public Overridable	Property Contrato_descI() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_descI, ColumnNames.Contrato_descI))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.Contrato_descI, ColumnNames.Contrato_descI), Value)
		End Set
	End Property
Public Overridable	Property Item_descI() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Item_descI, ColumnNames.Item_descI))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.Item_descI, ColumnNames.Item_descI), Value)
		End Set
	End Property
Public Overridable	Property Cod_DescI() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Cod_DescI, ColumnNames.Cod_DescI))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Cod_DescI, ColumnNames.Cod_DescI), Value)
		End Set
	End Property
Public Overridable	Property Taxa_descI() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Taxa_descI, ColumnNames.Taxa_descI))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.Taxa_descI, ColumnNames.Taxa_descI), Value)
		End Set
	End Property
Public Overridable	Property DtCriacao_descI() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtCriacao_descI, ColumnNames.DtCriacao_descI))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DtCriacao_descI, ColumnNames.DtCriacao_descI), Value)
		End Set
	End Property
Public Overridable	Property Venc_descI() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Venc_descI, ColumnNames.Venc_descI))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Venc_descI, ColumnNames.Venc_descI), Value)
		End Set
	End Property
Public Overridable	Property ItemProc_descI() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ItemProc_descI, ColumnNames.ItemProc_descI))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.ItemProc_descI, ColumnNames.ItemProc_descI), Value)
		End Set
	End Property
Public Overridable	Property Forn_descI() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Forn_descI, ColumnNames.Forn_descI))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.Forn_descI, ColumnNames.Forn_descI), Value)
		End Set
	End Property
Public Overridable	Property CAP_descI() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CAP_descI, ColumnNames.CAP_descI))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CAP_descI, ColumnNames.CAP_descI), Value)
		End Set
	End Property
Public Overridable	Property Quem_descI() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Quem_descI, ColumnNames.Quem_descI))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Quem_descI, ColumnNames.Quem_descI), Value)
		End Set
	End Property
Public Overridable	Property CodigoCmf_DescI() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodigoCmf_DescI, ColumnNames.CodigoCmf_DescI))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CodigoCmf_DescI, ColumnNames.CodigoCmf_DescI), Value)
		End Set
	End Property
Public Overridable	Property ChqNominal_DescI() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ChqNominal_DescI, ColumnNames.ChqNominal_DescI))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.ChqNominal_DescI, ColumnNames.ChqNominal_DescI), Value)
		End Set
	End Property
Public Overridable	Property Valor_DescI() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor_DescI, ColumnNames.Valor_DescI))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.Valor_DescI, ColumnNames.Valor_DescI), Value)
		End Set
	End Property
Public Overridable	Property FornProcPrincipal_DescI() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.FornProcPrincipal_DescI, ColumnNames.FornProcPrincipal_DescI))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(fields.FornProcPrincipal_DescI, ColumnNames.FornProcPrincipal_DescI), Value)
		End Set
	End Property
''' <summary>
''' String twin of Empresa_descI for callers that work with text. A NULL column reads as
''' String.Empty without going through the typed getter, and assigning String.Empty sets the column
''' back to NULL. Any other text is parsed by SetShortAsString and stored through the typed
''' property, so the typed setter's conversion still applies.
''' </summary>
Public Overridable	Property s_Empresa_descI() As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_descI) Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(MyBase.GetField(fields.Empresa_descI, ColumnNames.Empresa_descI)) 
			End If
		End Get
		Set(ByVal Value As String)
			' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
			' also makes the column NULL instead of reaching the parser.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Empresa_descI)
			Else
				' If SetShortAsString raises an error for text it cannot convert, the assignment
				' never runs and the column keeps its previous value.
				Me.Empresa_descI = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
''' <summary>
''' Contrato_descI is an Int32 column, so its twin uses the Integer converters. The short columns
''' Empresa_descI and Item_descI use the Short ones instead.
''' </summary>
Public Overridable	Property s_Contrato_descI() As String
		Get
			If Me.IsColumnNull(ColumnNames.Contrato_descI) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(MyBase.GetField(fields.Contrato_descI, ColumnNames.Contrato_descI)) 
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Contrato_descI)
			Else
				Me.Contrato_descI = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
Public Overridable	Property s_Item_descI() As String
		Get
			If Me.IsColumnNull(ColumnNames.Item_descI) Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(MyBase.GetField(fields.Item_descI, ColumnNames.Item_descI)) 
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Item_descI)
			Else
				Me.Item_descI = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
''' <summary>
''' For text columns the twin's main effect is the NULL mapping. Assigning "" through s_Cod_DescI
''' makes the column NULL, whereas assigning "" to Cod_DescI passes it to SetString unchanged.
''' </summary>
Public Overridable	Property s_Cod_DescI() As String
		Get
			If Me.IsColumnNull(ColumnNames.Cod_DescI) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(fields.Cod_DescI, ColumnNames.Cod_DescI)) 
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Cod_DescI)
			Else
				Me.Cod_DescI = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
''' <summary>
''' Worked example: setting s_Taxa_descI to "" calls SetColumnNull, and reading it back returns ""
''' through the IsColumnNull branch. Setting it to any other text stores the Double returned by
''' SetDoubleAsString, and reading it then returns GetDoubleAsString of that stored value.
''' </summary>
Public Overridable	Property s_Taxa_descI() As String
		Get
			If Me.IsColumnNull(ColumnNames.Taxa_descI) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(MyBase.GetField(fields.Taxa_descI, ColumnNames.Taxa_descI)) 
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Taxa_descI)
			Else
				Me.Taxa_descI = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
''' <summary>
''' DtCriacao_descI goes through the DateTime pair of converters. The text formats they accept are
''' decided in the base class, not here.
''' </summary>
Public Overridable	Property s_DtCriacao_descI() As String
		Get
			If Me.IsColumnNull(ColumnNames.DtCriacao_descI) Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(MyBase.GetField(fields.DtCriacao_descI, ColumnNames.DtCriacao_descI)) 
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DtCriacao_descI)
			Else
				Me.DtCriacao_descI = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
Public Overridable	Property s_Venc_descI() As String
		Get
			If Me.IsColumnNull(ColumnNames.Venc_descI) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(fields.Venc_descI, ColumnNames.Venc_descI)) 
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Venc_descI)
			Else
				Me.Venc_descI = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
Public Overridable	Property s_ItemProc_descI() As String
		Get
			If Me.IsColumnNull(ColumnNames.ItemProc_descI) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(fields.ItemProc_descI, ColumnNames.ItemProc_descI)) 
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ItemProc_descI)
			Else
				Me.ItemProc_descI = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
Public Overridable	Property s_Forn_descI() As String
		Get
			If Me.IsColumnNull(ColumnNames.Forn_descI) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(MyBase.GetField(fields.Forn_descI, ColumnNames.Forn_descI)) 
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Forn_descI)
			Else
				Me.Forn_descI = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
Public Overridable	Property s_CAP_descI() As String
		Get
			If Me.IsColumnNull(ColumnNames.CAP_descI) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(fields.CAP_descI, ColumnNames.CAP_descI)) 
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CAP_descI)
			Else
				Me.CAP_descI = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
Public Overridable	Property s_Quem_descI() As String
		Get
			If Me.IsColumnNull(ColumnNames.Quem_descI) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(fields.Quem_descI, ColumnNames.Quem_descI)) 
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Quem_descI)
			Else
				Me.Quem_descI = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
Public Overridable	Property s_CodigoCmf_DescI() As String
		Get
			If Me.IsColumnNull(ColumnNames.CodigoCmf_DescI) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(fields.CodigoCmf_DescI, ColumnNames.CodigoCmf_DescI)) 
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodigoCmf_DescI)
			Else
				Me.CodigoCmf_DescI = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
Public Overridable	Property s_ChqNominal_DescI() As String
		Get
			If Me.IsColumnNull(ColumnNames.ChqNominal_DescI) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(fields.ChqNominal_DescI, ColumnNames.ChqNominal_DescI)) 
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ChqNominal_DescI)
			Else
				Me.ChqNominal_DescI = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
Public Overridable	Property s_Valor_DescI() As String
		Get
			If Me.IsColumnNull(ColumnNames.Valor_DescI) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(MyBase.GetField(fields.Valor_DescI, ColumnNames.Valor_DescI)) 
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Valor_DescI)
			Else
				Me.Valor_DescI = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
''' <summary>
''' The Boolean twin uses the same NULL-as-empty-string rule. When the insert or update command
''' writes this column, its parameter is declared as Bit in Parameters.
''' </summary>
Public Overridable	Property s_FornProcPrincipal_DescI() As String
		Get
			If Me.IsColumnNull(ColumnNames.FornProcPrincipal_DescI) Then
				Return String.Empty
			Else
				Return Me.GetBooleanAsString(MyBase.GetField(fields.FornProcPrincipal_DescI, ColumnNames.FornProcPrincipal_DescI)) 
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.FornProcPrincipal_DescI)
			Else
				Me.FornProcPrincipal_DescI = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property
#End Region	

#Region "Where Clause"
	''' <summary>
	''' Created on first read and kept for the life of the entity. Conditions cached inside the
	''' WhereClause therefore carry over from one query to the next until WhereClauseReset is
	''' called.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			if m_whereClause is nothing then
				' Passes this entity so the clause can reach its Query and QuerySource when
				' registering conditions.
				m_whereClause = New WhereClause(Me)
			End If
			Return m_whereClause
		End Get
	End Property

	Private m_whereClause As WhereClause = Nothing

#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Follows the same single-instance rule as Where. Cached aggregate parameters carry over until
	''' AggregateClauseReset is called.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			if m_aggregateClause Is Nothing then
				m_aggregateClause = New AggregateClause(Me)
			End If
			
			Return m_aggregateClause
		End Get
	End Property
	
	Private m_aggregateClause As AggregateClause = Nothing
	
#End Region

#Region "Fill Method"

	''' <summary>
	''' Builds the INSERT from the parameter list instead of a fixed column string. CreateParameters
	''' fills the command, and then one loop produces both the bracketed column names and one "?"
	''' per column, so the two lists cannot fall out of step.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New Command
		
		Dim ListaCampos As New System.Text.StringBuilder
		Dim Parameter As New System.Text.StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		' CreateParameters appends all 15 parameters, so neither builder is ever empty and the
		' Length - 1 trims below always have a trailing comma to drop.
		Me.CreateParameters(cmd) 
		
		' Each parameter Name carries the "@" prefix from Parameters, and Replace strips it to get
		' the column name. A parameter named differently from its column would therefore put the
		' wrong name into the INSERT.
		For Each objColumn As Parameter In cmd.Parameters
			ListaCampos.Append("[")
			ListaCampos.Append(objColumn.Name.Replace("@",""))
			ListaCampos.Append("],")
			Parameter.Append("?,")
		Next
		
		' Example with the first two parameters: ListaCampos holds
		' "[Empresa_descI],[Contrato_descI]," and Parameter holds "?,?,". Dropping the last
		' character of each gives INSERT INTO [DescItensContrato]
		' ([Empresa_descI],[Contrato_descI]) VALUES (?,?). With all 15 parameters the pattern is
		' the same, with 15 columns and 15 markers.
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, ListaCampos.ToString(0,ListaCampos.Length-1), Parameter.ToString(0,Parameter.Length-1))
		
		Return cmd
	End Function

	''' <summary>
	''' Uses the same parameter set as the insert, but the statement text comes from the base
	''' GetSQLUpdate, which receives the filled Parameters collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		Me.CreateParameters(cmd) 
		
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)  
		
		Return cmd
		
	End Function

	''' <summary>
	''' Appends only the four key parameters and declares them through CriaDeclaracaoParametros. A
	''' DELETE follows, whose condition comes from GetWherePrimaryKey, the same condition
	''' LoadByPrimaryKey uses.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim Filter As New System.Text.StringBuilder

		Dim cmd As Command = New Command
		
		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.Empresa_descI) 
		cmd.Parameters.Append(Parameters.Contrato_descI) 
		cmd.Parameters.Append(Parameters.Item_descI) 
		cmd.Parameters.Append(Parameters.Cod_DescI) 
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		' The declarations are assigned to CommandText first and the DELETE is appended with +=,
		' so the declarations come ahead of the statement that uses them.
		cmd.CommandText += "DELETE FROM [" & me.QuerySource & "] WHERE " & me.GetWherePrimaryKey
		Return cmd
	End Function

	''' <summary>
	''' Appends the parameters in a fixed order: the four key columns first, then the rest. The
	''' insert uses this order for both its column list and its "?" markers, and the update passes
	''' it to GetSQLUpdate.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.Empresa_descI) 
		cmd.Parameters.Append(Parameters.Contrato_descI) 
		cmd.Parameters.Append(Parameters.Item_descI) 
		cmd.Parameters.Append(Parameters.Cod_DescI) 
		cmd.Parameters.Append(Parameters.Taxa_descI) 
		cmd.Parameters.Append(Parameters.DtCriacao_descI) 
		cmd.Parameters.Append(Parameters.Venc_descI) 
		cmd.Parameters.Append(Parameters.ItemProc_descI) 
		cmd.Parameters.Append(Parameters.Forn_descI) 
		cmd.Parameters.Append(Parameters.CAP_descI) 
		cmd.Parameters.Append(Parameters.Quem_descI) 
		cmd.Parameters.Append(Parameters.CodigoCmf_DescI) 
		cmd.Parameters.Append(Parameters.ChqNominal_DescI) 
		cmd.Parameters.Append(Parameters.Valor_DescI) 
		cmd.Parameters.Append(Parameters.FornProcPrincipal_DescI) 
	End Sub

	''' <summary>
	''' Names the four key columns for the base class. These are the same columns the load and
	''' delete paths bind, listed here in a different order.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() { "Cod_DescI", "Contrato_descI", "Empresa_descI", "Item_descI"}
	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index, clamped to the first and last rows, by
	''' rewinding and stepping forward. Nothing is returned; callers read the row through the
	''' properties afterwards.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		Dim i As Integer

		' When Index is at or past RowCount, the cursor is rewound and then advanced once per
		' row after the first, so it ends on the last row. For example, with RowCount 3,
		' Item(5) and Item(3) both make two MoveNext calls.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			for i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
			Return
		End If

		' Zero and negative indexes land on the first row. When RowCount is 0, an Index of 0 never
		' reaches this branch, because 0 >= 0 already took the first one.
		If Index <= 0 Then
			MyBase.Rewind()
			Return
		End If

		' Normal case: with RowCount 5 and Index 2, the loop runs for i = 0 and 1, making two
		' MoveNext calls and leaving the cursor on the third row.
		MyBase.Rewind()

		for i = 0 To Index - 1
			MyBase.MoveNext()
		Next

	End Sub

#End Region

#Region "Query"

	Private m_joins As JoinsProxy = Nothing
	
	''' <summary>
	''' The proxy is built on first read and handed to Query.SetJoins only at that point. Later
	''' reads return the same proxy, so joins added through it stay attached to this entity's query.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If m_joins Is Nothing Then
				m_joins = New JoinsProxy
				Me.Query.SetJoins(m_joins)
			End If
			
			Return m_joins
		End Get
	End Property
	
#End Region
	
#Region "Fábrica de componentes CertifyUAU"
	''' <summary>
	''' The single validation entry point used by AddNew(info), Insert and Alter; it delegates to
	''' the null check. The Try block with a bare Throw rethrows the same exception with its
	''' original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objDescItensContratoInfo As DescItensContratoInfo)
		Try
			ValidaDadosNotNull(objDescItensContratoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	Private Sub ValidaDELETE(ByVal Cod_DescI As String, ByVal Contrato_descI As Integer, ByVal Empresa_descI As Int16, ByVal Item_descI As Int16)
	End Sub
	''' <summary>
	''' Collects the names of required fields that are Nothing into a comma-terminated list and
	''' raises ExceptionValoresInvalidos with it. Only Cod_DescI is checked, and an empty string
	''' passes because the test is for Nothing only. Example: Cod_DescI = Nothing produces the list
	''' "Cod_DescI,".
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objDescItensContratoInfo As DescItensContratoInfo)
		Dim lstrErrosNotNull As String = ""
		Try
			If objDescItensContratoInfo.Cod_DescI Is Nothing Then
				lstrErrosNotNull &= "Cod_DescI,"
			End If

			If lstrErrosNotNull <> "" Then
				' The first constructor argument is passed as an empty string, and the second
				' carries the field list built above.
				Throw New ExceptionValoresInvalidos("", lstrErrosNotNull)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
	''' <summary>
	''' Reuses or adds a row in the loaded recordset and copies the info object into it. When rows
	''' are loaded, it first searches for the key: if the key is found, the cursor stays on that row
	''' and its values are overwritten; if not, a new row is added. An empty recordset skips the
	''' search and gets a new row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objDescItensContratoInfo As DescItensContratoInfo)
		Try
			ValidaDados(objDescItensContratoInfo)
			If Me.RowCount <> 0 Then
				' FindByPrimaryKey moves the cursor within the loaded rows, and the EOF test below
				' reads where it stopped.
				Me.FindByPrimaryKey(objDescItensContratoInfo)
				' EOF here means no loaded row has this key, and only then is a row added. Calling
				' AddNew(info) twice with the same key therefore updates one row instead of adding
				' two.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()

				End If
			Else
				MyBase.AddNew()
			End If
			' The key columns and the last two columns are assigned directly. The optional columns
			' in between first check IsColumnNull on the source, so a NULL there becomes NULL here
			' instead of a typed default.
			Me.Empresa_descI = objDescItensContratoInfo.Empresa_descI
			Me.Contrato_descI = objDescItensContratoInfo.Contrato_descI
			Me.Item_descI = objDescItensContratoInfo.Item_descI
			Me.Cod_DescI = objDescItensContratoInfo.Cod_DescI
			' The column name passed to SetColumnNull comes from the info object's ColumnNames,
			' and it must name the same column as this entity's property for the NULL to land on
			' the right column.
			If objDescItensContratoInfo.IsColumnNull(objDescItensContratoInfo.ColumnNames.Taxa_descI) Then
				Me.SetColumnNull(objDescItensContratoInfo.ColumnNames.Taxa_descI)
			Else
				Me.Taxa_descI = objDescItensContratoInfo.Taxa_descI
			End If
			If objDescItensContratoInfo.IsColumnNull(objDescItensContratoInfo.ColumnNames.DtCriacao_descI) Then
				Me.SetColumnNull(objDescItensContratoInfo.ColumnNames.DtCriacao_descI)
			Else
				Me.DtCriacao_descI = objDescItensContratoInfo.DtCriacao_descI
			End If
			If objDescItensContratoInfo.IsColumnNull(objDescItensContratoInfo.ColumnNames.Venc_descI) Then
				Me.SetColumnNull(objDescItensContratoInfo.ColumnNames.Venc_descI)
			Else
				Me.Venc_descI = objDescItensContratoInfo.Venc_descI
			End If
			If objDescItensContratoInfo.IsColumnNull(objDescItensContratoInfo.ColumnNames.ItemProc_descI) Then
				Me.SetColumnNull(objDescItensContratoInfo.ColumnNames.ItemProc_descI)
			Else
				Me.ItemProc_descI = objDescItensContratoInfo.ItemProc_descI
			End If
			If objDescItensContratoInfo.IsColumnNull(objDescItensContratoInfo.ColumnNames.Forn_descI) Then
				Me.SetColumnNull(objDescItensContratoInfo.ColumnNames.Forn_descI)
			Else
				Me.Forn_descI = objDescItensContratoInfo.Forn_descI
			End If
			If objDescItensContratoInfo.IsColumnNull(objDescItensContratoInfo.ColumnNames.CAP_descI) Then
				Me.SetColumnNull(objDescItensContratoInfo.ColumnNames.CAP_descI)
			Else
				Me.CAP_descI = objDescItensContratoInfo.CAP_descI
			End If
			If objDescItensContratoInfo.IsColumnNull(objDescItensContratoInfo.ColumnNames.Quem_descI) Then
				Me.SetColumnNull(objDescItensContratoInfo.ColumnNames.Quem_descI)
			Else
				Me.Quem_descI = objDescItensContratoInfo.Quem_descI
			End If
			If objDescItensContratoInfo.IsColumnNull(objDescItensContratoInfo.ColumnNames.CodigoCmf_DescI) Then
				Me.SetColumnNull(objDescItensContratoInfo.ColumnNames.CodigoCmf_DescI)
			Else
				Me.CodigoCmf_DescI = objDescItensContratoInfo.CodigoCmf_DescI
			End If
			If objDescItensContratoInfo.IsColumnNull(objDescItensContratoInfo.ColumnNames.ChqNominal_DescI) Then
				Me.SetColumnNull(objDescItensContratoInfo.ColumnNames.ChqNominal_DescI)
			Else
				Me.ChqNominal_DescI = objDescItensContratoInfo.ChqNominal_DescI
			End If
			Me.Valor_DescI = objDescItensContratoInfo.Valor_DescI
			Me.FornProcPrincipal_DescI = objDescItensContratoInfo.FornProcPrincipal_DescI
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates first, then hands the whole info object to the base Insert. A validation failure
	''' raises before the base class is called.
	''' </summary>
	Public Sub Insert(ByVal objDescItensContratoInfo As DescItensContratoInfo)
		Try
			ValidaDados(objDescItensContratoInfo)
			MyBase.Insert(objDescItensContratoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	''' <summary>
	''' Follows the same sequence as Insert, ending in the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objDescItensContratoInfo As DescItensContratoInfo)
		Try
			ValidaDados(objDescItensContratoInfo)
			MyBase.Alter(objDescItensContratoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	''' <summary>
	''' Builds an info object holding only the four key values and delegates to the Delete overload
	''' below, so both overloads go through the same steps.
	''' </summary>
	Public Sub Delete(ByVal Cod_DescI As String, ByVal Contrato_descI As Integer, ByVal Empresa_descI As Int16, ByVal Item_descI As Int16)

		Try
			ValidaDELETE(Cod_DescI, Contrato_descI, Empresa_descI, Item_descI)
			' Only the key columns are set on this object; every other column keeps its initial
			' value.
			Dim objDescItensContratoInfo As New DescItensContratoInfo
			
			objDescItensContratoInfo.Empresa_descI = Empresa_descI
			objDescItensContratoInfo.Contrato_descI = Contrato_descI
			objDescItensContratoInfo.Item_descI = Item_descI
			objDescItensContratoInfo.Cod_DescI = Cod_DescI
			Me.Delete(objDescItensContratoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	''' <summary>
	''' Calls the base Delete and then keeps the loaded recordset in step with it. If rows are
	''' loaded, it saves the current position and filter, finds the row with the same key, deletes
	''' it locally, accepts that change, and restores the position and filter.
	''' </summary>
	Public Sub Delete(ByVal objDescItensContratoInfo As DescItensContratoInfo)
	
		Dim objDescItensContrato As New DescItensContrato
		
		Try
			ValidaDELETE(objDescItensContratoInfo.Cod_DescI, objDescItensContratoInfo.Contrato_descI, objDescItensContratoInfo.Empresa_descI, objDescItensContratoInfo.Item_descI)
			MyBase.Delete(objDescItensContratoInfo)
			If Me.RowCount <> 0 Then
				Me.ArmazenarPosicaoEFiltro()
				' The search uses a fresh info object with only the key columns, so
				' FindByPrimaryKey receives the key and nothing else from the caller's object.
				Dim objKeyDescItensContratoInfo As New DescItensContratoInfo
			
				objKeyDescItensContratoInfo.Empresa_descI = objDescItensContratoInfo.Empresa_descI
				objKeyDescItensContratoInfo.Contrato_descI = objDescItensContratoInfo.Contrato_descI
				objKeyDescItensContratoInfo.Item_descI = objDescItensContratoInfo.Item_descI
				objKeyDescItensContratoInfo.Cod_DescI = objDescItensContratoInfo.Cod_DescI
				Me.FindByPrimaryKey(objKeyDescItensContratoInfo)
				
				' If the key is not among the loaded rows, EOF is true and the local recordset is
				' left as it was.
				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' AcceptChanges is limited to the current row through adAffectCurrent,
					' matching the Delete on the line above.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' Restores the cursor and filter saved by ArmazenarPosicaoEFiltro, so the caller's
				' position survives the local delete.
				Me.RestaurarPosicaoFiltro()
			End If
			
		Catch ex As Exception
			Throw
		End Try
	End Sub
	''' <summary>
	''' Copies the current row into a new DescItensContratoInfo that the caller owns; later cursor
	''' moves do not change it.
	''' </summary>
	Public Function GetInfoData() As DescItensContratoInfo
	
		Dim objDescItensContratoInfo As New DescItensContratoInfo()
		' The copy is skipped when EOF or BOF is true, which means there is no current row.
		' In that case a new info object with its initial values is returned.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objDescItensContratoInfo.Empresa_descI = Empresa_descI
			objDescItensContratoInfo.Contrato_descI = Contrato_descI
			objDescItensContratoInfo.Item_descI = Item_descI
			objDescItensContratoInfo.Cod_DescI = Cod_DescI
			' Optional columns that are NULL are skipped, so the info object keeps its own initial
			' value for them. AddNew(info) checks the same columns with IsColumnNull when the
			' object comes back.
			If Not Me.IsColumnNull(ColumnNames.Taxa_descI) Then
				objDescItensContratoInfo.Taxa_descI = Taxa_descI
			End If
			If Not Me.IsColumnNull(ColumnNames.DtCriacao_descI) Then
				objDescItensContratoInfo.DtCriacao_descI = DtCriacao_descI
			End If
			If Not Me.IsColumnNull(ColumnNames.Venc_descI) Then
				objDescItensContratoInfo.Venc_descI = Venc_descI
			End If
			If Not Me.IsColumnNull(ColumnNames.ItemProc_descI) Then
				objDescItensContratoInfo.ItemProc_descI = ItemProc_descI
			End If
			If Not Me.IsColumnNull(ColumnNames.Forn_descI) Then
				objDescItensContratoInfo.Forn_descI = Forn_descI
			End If
			If Not Me.IsColumnNull(ColumnNames.CAP_descI) Then
				objDescItensContratoInfo.CAP_descI = CAP_descI
			End If
			If Not Me.IsColumnNull(ColumnNames.Quem_descI) Then
				objDescItensContratoInfo.Quem_descI = Quem_descI
			End If
			If Not Me.IsColumnNull(ColumnNames.CodigoCmf_DescI) Then
				objDescItensContratoInfo.CodigoCmf_DescI = CodigoCmf_DescI
			End If
			If Not Me.IsColumnNull(ColumnNames.ChqNominal_DescI) Then
				objDescItensContratoInfo.ChqNominal_DescI = ChqNominal_DescI
			End If
			' Valor_DescI and FornProcPrincipal_DescI are read without a NULL check, in the same
			' way as the four key columns above.
			objDescItensContratoInfo.Valor_DescI = Valor_DescI
			objDescItensContratoInfo.FornProcPrincipal_DescI = FornProcPrincipal_DescI
		End If
		Return objDescItensContratoInfo
		
	End Function

#End Region	
	
#Region "ColumnNames Class"
	''' <summary>
	''' Holds the parameter definition for every column: its name with "@", its database type and a
	''' size argument. Each property read calls CriaADODBAParameter again instead of returning a
	''' stored object. GetInsertCommand and AddJoinCondition use the names without "@" as column
	''' names, so they must match the table columns.
	''' </summary>
	<ComVisible(False)> Public class Parameters 

		Public Shared ReadOnly Property Empresa_descI As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_descI", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Contrato_descI As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_descI", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Item_descI As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Item_descI", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Cod_DescI As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cod_DescI", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property Taxa_descI As Parameter
			Get
				' Taxa_descI and Valor_DescI use an overload that takes an ADO DataTypeEnum value
				' and a fourth Short argument, instead of a SqlDbType.
				Return UAUADODBUtil.CriaADODBAParameter("@Taxa_descI", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property
		Public Shared ReadOnly Property DtCriacao_descI As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtCriacao_descI", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Venc_descI As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Venc_descI", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property ItemProc_descI As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ItemProc_descI", SqlDbType.VarChar, 10)
			End Get
		End Property
		Public Shared ReadOnly Property Forn_descI As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Forn_descI", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property CAP_descI As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CAP_descI", SqlDbType.VarChar, 30)
			End Get
		End Property
		Public Shared ReadOnly Property Quem_descI As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Quem_descI", SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property CodigoCmf_DescI As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodigoCmf_DescI", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property ChqNominal_DescI As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ChqNominal_DescI", SqlDbType.VarChar, 150)
			End Get
		End Property
		Public Shared ReadOnly Property Valor_DescI As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_DescI", DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property
		Public Shared ReadOnly Property FornProcPrincipal_DescI As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@FornProcPrincipal_DescI", SqlDbType.Bit, 0)
			End Get
		End Property
	End Class

	''' <summary>
	''' COM-visible twin of ColumnNames. It uses instance properties instead of constants so that
	''' COM clients can read the names through an object, and ColumnNamesCOM hands out one instance
	''' per entity.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	public class DescItensContratoColumnNames 
		Public ReadOnly Property Empresa_descI As string
			Get
				Return "Empresa_descI"
			End Get
		End Property
		Public ReadOnly Property Contrato_descI As string
			Get
				Return "Contrato_descI"
			End Get
		End Property
		Public ReadOnly Property Item_descI As string
			Get
				Return "Item_descI"
			End Get
		End Property
		Public ReadOnly Property Cod_DescI As string
			Get
				Return "Cod_DescI"
			End Get
		End Property
		Public ReadOnly Property Taxa_descI As string
			Get
				Return "Taxa_descI"
			End Get
		End Property
		Public ReadOnly Property DtCriacao_descI As string
			Get
				Return "DtCriacao_descI"
			End Get
		End Property
		Public ReadOnly Property Venc_descI As string
			Get
				Return "Venc_descI"
			End Get
		End Property
		Public ReadOnly Property ItemProc_descI As string
			Get
				Return "ItemProc_descI"
			End Get
		End Property
		Public ReadOnly Property Forn_descI As string
			Get
				Return "Forn_descI"
			End Get
		End Property
		Public ReadOnly Property CAP_descI As string
			Get
				Return "CAP_descI"
			End Get
		End Property
		Public ReadOnly Property Quem_descI As string
			Get
				Return "Quem_descI"
			End Get
		End Property
		Public ReadOnly Property CodigoCmf_DescI As string
			Get
				Return "CodigoCmf_DescI"
			End Get
		End Property
		Public ReadOnly Property ChqNominal_DescI As string
			Get
				Return "ChqNominal_DescI"
			End Get
		End Property
		Public ReadOnly Property Valor_DescI As string
			Get
				Return "Valor_DescI"
			End Get
		End Property
		Public ReadOnly Property FornProcPrincipal_DescI As string
			Get
				Return "FornProcPrincipal_DescI"
			End Get
		End Property

	End Class

	''' <summary>
	''' Compile-time column names used by the typed properties, by IsColumnNull and SetColumnNull,
	''' and by the where, aggregate and join builders. Each value equals both the property name and
	''' the parameter name without "@".
	''' </summary>
	<ComVisible(False)> Public class ColumnNames 
		Public Const Empresa_descI As string = "Empresa_descI" 
		Public Const Contrato_descI As string = "Contrato_descI" 
		Public Const Item_descI As string = "Item_descI" 
		Public Const Cod_DescI As string = "Cod_DescI" 
		Public Const Taxa_descI As string = "Taxa_descI" 
		Public Const DtCriacao_descI As string = "DtCriacao_descI" 
		Public Const Venc_descI As string = "Venc_descI" 
		Public Const ItemProc_descI As string = "ItemProc_descI" 
		Public Const Forn_descI As string = "Forn_descI" 
		Public Const CAP_descI As string = "CAP_descI" 
		Public Const Quem_descI As string = "Quem_descI" 
		Public Const CodigoCmf_DescI As string = "CodigoCmf_DescI" 
		Public Const ChqNominal_DescI As string = "ChqNominal_DescI" 
		Public Const Valor_DescI As string = "Valor_DescI" 
		Public Const FornProcPrincipal_DescI As string = "FornProcPrincipal_DescI" 
	End Class

	''' <summary>
	''' Private holder for the Field slots that each typed property passes to GetField along with
	''' its column name. It has one property for each of the 15 columns.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_descI As Field
		Public Property Contrato_descI As Field
		Public Property Item_descI As Field
		Public Property Cod_DescI As Field
		Public Property Taxa_descI As Field
		Public Property DtCriacao_descI As Field
		Public Property Venc_descI As Field
		Public Property ItemProc_descI As Field
		Public Property Forn_descI As Field
		Public Property CAP_descI As Field
		Public Property Quem_descI As Field
		Public Property CodigoCmf_DescI As Field
		Public Property ChqNominal_DescI As Field
		Public Property Valor_DescI As Field
		Public Property FornProcPrincipal_DescI As Field
	End Class
#End Region	

#Region "Where Clause"
''' <summary>
''' Caches one WhereParameter per column. The first read of a column property goes through TearOff,
''' which creates an Equal condition and registers it on the entity's Query. Later reads return the
''' cached object, so repeated reads keep working on the one registered condition instead of adding
''' new ones.
''' </summary>
<ComVisible(False)> Public class WhereClause

	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub
	
	''' <summary>
	''' Created lazily and reused. Reading TearOff.X directly, instead of going through the cached
	''' column property, registers a new condition on every read.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			if _tearOff Is Nothing then
				_tearOff = new TearOffWhereParameter(Me)
			End if

			Return _tearOff
		End Get
	End Property

	''' <summary>
	''' Sets all 15 cached conditions back to Nothing and calls FlushWhereParameters on the entity's
	''' Query. Call it before building a new filter; after it, the next read of each column
	''' registers a fresh condition.
	''' </summary>
	Public Sub WhereClauseReset()

		_Empresa_descI_W = Nothing
		_Contrato_descI_W = Nothing
		_Item_descI_W = Nothing
		_Cod_DescI_W = Nothing
		_Taxa_descI_W = Nothing
		_DtCriacao_descI_W = Nothing
		_Venc_descI_W = Nothing
		_ItemProc_descI_W = Nothing
		_Forn_descI_W = Nothing
		_CAP_descI_W = Nothing
		_Quem_descI_W = Nothing
		_CodigoCmf_DescI_W = Nothing
		_ChqNominal_DescI_W = Nothing
		_Valor_DescI_W = Nothing
		_FornProcPrincipal_DescI_W = Nothing
		Me._entity.Query.FlushWhereParameters()

	End Sub

	''' <summary>
	''' Shows the pattern shared by every column property here: a Nothing check on the backing field
	''' decides whether TearOff is used, so its registration happens at most once per reset.
	''' </summary>
	Public ReadOnly Property Empresa_descI() As WhereParameter
		Get
			If _Empresa_descI_W Is Nothing Then
				_Empresa_descI_W = TearOff.Empresa_descI
			End If
			Return _Empresa_descI_W
		End Get
	End Property

	Public ReadOnly Property Contrato_descI() As WhereParameter
		Get
			If _Contrato_descI_W Is Nothing Then
				_Contrato_descI_W = TearOff.Contrato_descI
			End If
			Return _Contrato_descI_W
		End Get
	End Property

	Public ReadOnly Property Item_descI() As WhereParameter
		Get
			If _Item_descI_W Is Nothing Then
				_Item_descI_W = TearOff.Item_descI
			End If
			Return _Item_descI_W
		End Get
	End Property

	Public ReadOnly Property Cod_DescI() As WhereParameter
		Get
			If _Cod_DescI_W Is Nothing Then
				_Cod_DescI_W = TearOff.Cod_DescI
			End If
			Return _Cod_DescI_W
		End Get
	End Property

	Public ReadOnly Property Taxa_descI() As WhereParameter
		Get
			If _Taxa_descI_W Is Nothing Then
				_Taxa_descI_W = TearOff.Taxa_descI
			End If
			Return _Taxa_descI_W
		End Get
	End Property

	Public ReadOnly Property DtCriacao_descI() As WhereParameter
		Get
			If _DtCriacao_descI_W Is Nothing Then
				_DtCriacao_descI_W = TearOff.DtCriacao_descI
			End If
			Return _DtCriacao_descI_W
		End Get
	End Property

	Public ReadOnly Property Venc_descI() As WhereParameter
		Get
			If _Venc_descI_W Is Nothing Then
				_Venc_descI_W = TearOff.Venc_descI
			End If
			Return _Venc_descI_W
		End Get
	End Property

	Public ReadOnly Property ItemProc_descI() As WhereParameter
		Get
			If _ItemProc_descI_W Is Nothing Then
				_ItemProc_descI_W = TearOff.ItemProc_descI
			End If
			Return _ItemProc_descI_W
		End Get
	End Property

	Public ReadOnly Property Forn_descI() As WhereParameter
		Get
			If _Forn_descI_W Is Nothing Then
				_Forn_descI_W = TearOff.Forn_descI
			End If
			Return _Forn_descI_W
		End Get
	End Property

	Public ReadOnly Property CAP_descI() As WhereParameter
		Get
			If _CAP_descI_W Is Nothing Then
				_CAP_descI_W = TearOff.CAP_descI
			End If
			Return _CAP_descI_W
		End Get
	End Property

	Public ReadOnly Property Quem_descI() As WhereParameter
		Get
			If _Quem_descI_W Is Nothing Then
				_Quem_descI_W = TearOff.Quem_descI
			End If
			Return _Quem_descI_W
		End Get
	End Property

	Public ReadOnly Property CodigoCmf_DescI() As WhereParameter
		Get
			If _CodigoCmf_DescI_W Is Nothing Then
				_CodigoCmf_DescI_W = TearOff.CodigoCmf_DescI
			End If
			Return _CodigoCmf_DescI_W
		End Get
	End Property

	Public ReadOnly Property ChqNominal_DescI() As WhereParameter
		Get
			If _ChqNominal_DescI_W Is Nothing Then
				_ChqNominal_DescI_W = TearOff.ChqNominal_DescI
			End If
			Return _ChqNominal_DescI_W
		End Get
	End Property

	Public ReadOnly Property Valor_DescI() As WhereParameter
		Get
			If _Valor_DescI_W Is Nothing Then
				_Valor_DescI_W = TearOff.Valor_DescI
			End If
			Return _Valor_DescI_W
		End Get
	End Property

	Public ReadOnly Property FornProcPrincipal_DescI() As WhereParameter
		Get
			If _FornProcPrincipal_DescI_W Is Nothing Then
				_FornProcPrincipal_DescI_W = TearOff.FornProcPrincipal_DescI
			End If
			Return _FornProcPrincipal_DescI_W
		End Get
	End Property

	''' <summary>
	''' Backing fields for the cached conditions; WhereClauseReset sets each of them back to
	''' Nothing.
	''' </summary>
	Private _Empresa_descI_W As WhereParameter = Nothing
	Private _Contrato_descI_W As WhereParameter = Nothing
	Private _Item_descI_W As WhereParameter = Nothing
	Private _Cod_DescI_W As WhereParameter = Nothing
	Private _Taxa_descI_W As WhereParameter = Nothing
	Private _DtCriacao_descI_W As WhereParameter = Nothing
	Private _Venc_descI_W As WhereParameter = Nothing
	Private _ItemProc_descI_W As WhereParameter = Nothing
	Private _Forn_descI_W As WhereParameter = Nothing
	Private _CAP_descI_W As WhereParameter = Nothing
	Private _Quem_descI_W As WhereParameter = Nothing
	Private _CodigoCmf_DescI_W As WhereParameter = Nothing
	Private _ChqNominal_DescI_W As WhereParameter = Nothing
	Private _Valor_DescI_W As WhereParameter = Nothing
	Private _FornProcPrincipal_DescI_W As WhereParameter = Nothing

	''' <summary>
	''' Creates conditions and adds them to the entity's Query. It keeps no cache of its own;
	''' caching is done only by the WhereClause properties.
	''' </summary>
	<ComVisible(False)> Public class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	

		Public ReadOnly Property Empresa_descI() As WhereParameter
			Get
				' Every condition starts with the Equal operand and the column's definition from
				' Parameters.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_descI, Parameters.Empresa_descI, WhereParameter.Operand.Equal)
				' Registration passes QuerySource, tying the condition to this entity's table
				' name. Because it runs on every read of this property, the number of registered
				' conditions grows with the number of reads, not the number of columns.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Contrato_descI() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_descI, Parameters.Contrato_descI, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Item_descI() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_descI, Parameters.Item_descI, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Cod_DescI() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_DescI, Parameters.Cod_DescI, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Taxa_descI() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Taxa_descI, Parameters.Taxa_descI, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DtCriacao_descI() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DtCriacao_descI, Parameters.DtCriacao_descI, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Venc_descI() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Venc_descI, Parameters.Venc_descI, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ItemProc_descI() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemProc_descI, Parameters.ItemProc_descI, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Forn_descI() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Forn_descI, Parameters.Forn_descI, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CAP_descI() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CAP_descI, Parameters.CAP_descI, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Quem_descI() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Quem_descI, Parameters.Quem_descI, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodigoCmf_DescI() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoCmf_DescI, Parameters.CodigoCmf_DescI, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ChqNominal_DescI() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ChqNominal_DescI, Parameters.ChqNominal_DescI, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Valor_DescI() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_DescI, Parameters.Valor_DescI, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property FornProcPrincipal_DescI() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.FornProcPrincipal_DescI, Parameters.FornProcPrincipal_DescI, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Private _clause as WhereClause
	End Class

	Private _tearOff As TearOffWhereParameter = Nothing	

	Private _entity As BusinessEntity
End Class
#End Region	

#Region "Aggregate Clause"
''' <summary>
''' Mirrors WhereClause for aggregates. Each column property caches one AggregateParameter created
''' through TearOff, which adds it to the Query with AddAggregateParameter.
''' </summary>
<ComVisible(False)> Public class AggregateClause

	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub
	
	Public ReadOnly Property TearOff As TearOffAggregateParameter
		Get
			if _tearOff Is Nothing then
				_tearOff = new TearOffAggregateParameter(Me)
			End if

			Return _tearOff
		End Get
	End Property

	''' <summary>
	''' Clears the 15 cached aggregates and calls FlushAggregateParameters. After it, reading a
	''' column again adds a new aggregate.
	''' </summary>
	Public Sub AggregateClauseReset()

	_Empresa_descI_W = Nothing
	_Contrato_descI_W = Nothing
	_Item_descI_W = Nothing
	_Cod_DescI_W = Nothing
	_Taxa_descI_W = Nothing
	_DtCriacao_descI_W = Nothing
	_Venc_descI_W = Nothing
	_ItemProc_descI_W = Nothing
	_Forn_descI_W = Nothing
	_CAP_descI_W = Nothing
	_Quem_descI_W = Nothing
	_CodigoCmf_DescI_W = Nothing
	_ChqNominal_DescI_W = Nothing
	_Valor_DescI_W = Nothing
	_FornProcPrincipal_DescI_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub

	''' <summary>
	''' The first read goes through TearOff and registers the aggregate; later reads return the
	''' cached object until the reset.
	''' </summary>
	Public ReadOnly Property Empresa_descI() As AggregateParameter
		Get
			If _Empresa_descI_W Is Nothing Then
				_Empresa_descI_W = TearOff.Empresa_descI
			End If
			Return _Empresa_descI_W
		End Get
	End Property

	Public ReadOnly Property Contrato_descI() As AggregateParameter
		Get
			If _Contrato_descI_W Is Nothing Then
				_Contrato_descI_W = TearOff.Contrato_descI
			End If
			Return _Contrato_descI_W
		End Get
	End Property

	Public ReadOnly Property Item_descI() As AggregateParameter
		Get
			If _Item_descI_W Is Nothing Then
				_Item_descI_W = TearOff.Item_descI
			End If
			Return _Item_descI_W
		End Get
	End Property

	Public ReadOnly Property Cod_DescI() As AggregateParameter
		Get
			If _Cod_DescI_W Is Nothing Then
				_Cod_DescI_W = TearOff.Cod_DescI
			End If
			Return _Cod_DescI_W
		End Get
	End Property

	Public ReadOnly Property Taxa_descI() As AggregateParameter
		Get
			If _Taxa_descI_W Is Nothing Then
				_Taxa_descI_W = TearOff.Taxa_descI
			End If
			Return _Taxa_descI_W
		End Get
	End Property

	Public ReadOnly Property DtCriacao_descI() As AggregateParameter
		Get
			If _DtCriacao_descI_W Is Nothing Then
				_DtCriacao_descI_W = TearOff.DtCriacao_descI
			End If
			Return _DtCriacao_descI_W
		End Get
	End Property

	Public ReadOnly Property Venc_descI() As AggregateParameter
		Get
			If _Venc_descI_W Is Nothing Then
				_Venc_descI_W = TearOff.Venc_descI
			End If
			Return _Venc_descI_W
		End Get
	End Property

	Public ReadOnly Property ItemProc_descI() As AggregateParameter
		Get
			If _ItemProc_descI_W Is Nothing Then
				_ItemProc_descI_W = TearOff.ItemProc_descI
			End If
			Return _ItemProc_descI_W
		End Get
	End Property

	Public ReadOnly Property Forn_descI() As AggregateParameter
		Get
			If _Forn_descI_W Is Nothing Then
				_Forn_descI_W = TearOff.Forn_descI
			End If
			Return _Forn_descI_W
		End Get
	End Property

	Public ReadOnly Property CAP_descI() As AggregateParameter
		Get
			If _CAP_descI_W Is Nothing Then
				_CAP_descI_W = TearOff.CAP_descI
			End If
			Return _CAP_descI_W
		End Get
	End Property

	Public ReadOnly Property Quem_descI() As AggregateParameter
		Get
			If _Quem_descI_W Is Nothing Then
				_Quem_descI_W = TearOff.Quem_descI
			End If
			Return _Quem_descI_W
		End Get
	End Property

	Public ReadOnly Property CodigoCmf_DescI() As AggregateParameter
		Get
			If _CodigoCmf_DescI_W Is Nothing Then
				_CodigoCmf_DescI_W = TearOff.CodigoCmf_DescI
			End If
			Return _CodigoCmf_DescI_W
		End Get
	End Property

	Public ReadOnly Property ChqNominal_DescI() As AggregateParameter
		Get
			If _ChqNominal_DescI_W Is Nothing Then
				_ChqNominal_DescI_W = TearOff.ChqNominal_DescI
			End If
			Return _ChqNominal_DescI_W
		End Get
	End Property

	Public ReadOnly Property Valor_DescI() As AggregateParameter
		Get
			If _Valor_DescI_W Is Nothing Then
				_Valor_DescI_W = TearOff.Valor_DescI
			End If
			Return _Valor_DescI_W
		End Get
	End Property

	Public ReadOnly Property FornProcPrincipal_DescI() As AggregateParameter
		Get
			If _FornProcPrincipal_DescI_W Is Nothing Then
				_FornProcPrincipal_DescI_W = TearOff.FornProcPrincipal_DescI
			End If
			Return _FornProcPrincipal_DescI_W
		End Get
	End Property

	Private _Empresa_descI_W As AggregateParameter = Nothing
	Private _Contrato_descI_W As AggregateParameter = Nothing
	Private _Item_descI_W As AggregateParameter = Nothing
	Private _Cod_DescI_W As AggregateParameter = Nothing
	Private _Taxa_descI_W As AggregateParameter = Nothing
	Private _DtCriacao_descI_W As AggregateParameter = Nothing
	Private _Venc_descI_W As AggregateParameter = Nothing
	Private _ItemProc_descI_W As AggregateParameter = Nothing
	Private _Forn_descI_W As AggregateParameter = Nothing
	Private _CAP_descI_W As AggregateParameter = Nothing
	Private _Quem_descI_W As AggregateParameter = Nothing
	Private _CodigoCmf_DescI_W As AggregateParameter = Nothing
	Private _ChqNominal_DescI_W As AggregateParameter = Nothing
	Private _Valor_DescI_W As AggregateParameter = Nothing
	Private _FornProcPrincipal_DescI_W As AggregateParameter = Nothing

	''' <summary>
	''' Each read builds a new AggregateParameter from the column name and its Parameters definition
	''' and adds it to the Query. Unlike the where tear-off, it passes no operand and no table name.
	''' </summary>
	<ComVisible(False)> Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	

		Public ReadOnly Property Empresa_descI() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_descI, Parameters.Empresa_descI)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Contrato_descI() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_descI, Parameters.Contrato_descI)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Item_descI() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_descI, Parameters.Item_descI)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Cod_DescI() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_DescI, Parameters.Cod_DescI)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Taxa_descI() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Taxa_descI, Parameters.Taxa_descI)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DtCriacao_descI() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtCriacao_descI, Parameters.DtCriacao_descI)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Venc_descI() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Venc_descI, Parameters.Venc_descI)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ItemProc_descI() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemProc_descI, Parameters.ItemProc_descI)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Forn_descI() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Forn_descI, Parameters.Forn_descI)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CAP_descI() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CAP_descI, Parameters.CAP_descI)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Quem_descI() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Quem_descI, Parameters.Quem_descI)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodigoCmf_DescI() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoCmf_DescI, Parameters.CodigoCmf_DescI)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ChqNominal_DescI() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ChqNominal_DescI, Parameters.ChqNominal_DescI)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Valor_DescI() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_DescI, Parameters.Valor_DescI)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property FornProcPrincipal_DescI() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FornProcPrincipal_DescI, Parameters.FornProcPrincipal_DescI)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause as AggregateClause
	End Class

	Private _tearOff As TearOffAggregateParameter = Nothing	

	Private _entity As BusinessEntity
End Class
#End Region	

#Region "Join Object"

''' <summary>
''' Wraps one JoinParameter from the entity's joins. The conditions live in the wrapped
''' JoinParameter's JoinConditions dictionary, keyed by column text, and this wrapper also caches
''' the conditions it has handed out in its own fields.
''' </summary>
<ComVisible(False)> Public class JoinClause

	Private _joinparameter as JoinParameter

	Public Sub New(ByVal JParameter As JoinParameter)
		_joinparameter = JParameter
	End Sub
	
	Private _tearOff As TearOffJoinParameter = Nothing

	Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffJoinParameter(_joinparameter)
			End If

			Return _tearOff
		End Get
	End Property	

	''' <summary>
	''' Result columns are not stored here; both this method and ClearResultColumn act directly on
	''' the wrapped JoinParameter.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName As String)
		_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub

	Public Sub ClearResultColumn()
		_joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

	''' <summary>
	''' Empties the condition dictionary that AddJoinCondition and the TearOff properties look
	''' up. It also sets the conditions cached in this wrapper's fields back to Nothing.
	''' </summary>
	Protected Sub ClearJoinConditions()
		_joinparameter.JoinConditions.Clear()
		_Empresa_descI_J = Nothing
		_Contrato_descI_J = Nothing
		_Item_descI_J = Nothing
		_Cod_DescI_J = Nothing
		_Taxa_descI_J = Nothing
		_DtCriacao_descI_J = Nothing
		_Venc_descI_J = Nothing
		_ItemProc_descI_J = Nothing
		_Forn_descI_J = Nothing
		_CAP_descI_J = Nothing
		_Quem_descI_J = Nothing
		_CodigoCmf_DescI_J = Nothing
		_ChqNominal_DescI_J = Nothing
		_Valor_DescI_J = Nothing
		_FornProcPrincipal_DescI_J = Nothing
	End Sub

	Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		Dim F_ParameterName As String
		If FromJoinClause Is Nothing Then
			' Se não tiver JoinClause, significa que tem que tem relação com a classe que foi
			' feita a JOIN (pai)
			F_ParameterName = ((ColumnParameter).Name.Replace("@", ""))
		Else
			' Retorna o alias e o nome da coluna
			F_ParameterName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & (ColumnParameter).Name.Replace("@", "") & "]"
		End If
		
		Dim newJoinCondition As JoinCondition

		' An existing entry is returned unchanged, so the Operand argument takes effect only when
		' the condition is first created. A second call for the same key with a different Operand
		' gets the original condition back.
		If _joinparameter.JoinConditions.ContainsKey(F_ParameterName) Then
			newJoinCondition = _joinparameter.JoinConditions.Item(F_ParameterName)
		Else
			' Conditions created here pass Nothing as the last constructor argument, while the
			' TearOff properties pass the table name. Both use the bare column name as the key
			' when no clause is given, so whichever creates the entry first decides which form is
			' stored.
			newJoinCondition = new JoinCondition(F_ParameterName, ColumnParameter, "", Operand, False, Nothing, Nothing)
			_joinparameter.AddJoinCondition(newJoinCondition)
		End If

		return newJoinCondition
	End Function

	''' <summary>
	''' Column properties cache whatever TearOff returns. JoinsProxy builds a new JoinClause on each
	''' lookup, so this cache lasts only as long as the caller keeps that JoinClause, while the
	''' dictionary entry stays in the JoinParameter.
	''' </summary>
	Public ReadOnly Property Empresa_descI() As JoinCondition
		Get
			If _Empresa_descI_J Is Nothing Then
				_Empresa_descI_J = TearOff.Empresa_descI
			End If
			Return _Empresa_descI_J
		End Get
	End Property
	Public ReadOnly Property Contrato_descI() As JoinCondition
		Get
			If _Contrato_descI_J Is Nothing Then
				_Contrato_descI_J = TearOff.Contrato_descI
			End If
			Return _Contrato_descI_J
		End Get
	End Property
	Public ReadOnly Property Item_descI() As JoinCondition
		Get
			If _Item_descI_J Is Nothing Then
				_Item_descI_J = TearOff.Item_descI
			End If
			Return _Item_descI_J
		End Get
	End Property
	Public ReadOnly Property Cod_DescI() As JoinCondition
		Get
			If _Cod_DescI_J Is Nothing Then
				_Cod_DescI_J = TearOff.Cod_DescI
			End If
			Return _Cod_DescI_J
		End Get
	End Property
	Public ReadOnly Property Taxa_descI() As JoinCondition
		Get
			If _Taxa_descI_J Is Nothing Then
				_Taxa_descI_J = TearOff.Taxa_descI
			End If
			Return _Taxa_descI_J
		End Get
	End Property
	Public ReadOnly Property DtCriacao_descI() As JoinCondition
		Get
			If _DtCriacao_descI_J Is Nothing Then
				_DtCriacao_descI_J = TearOff.DtCriacao_descI
			End If
			Return _DtCriacao_descI_J
		End Get
	End Property
	Public ReadOnly Property Venc_descI() As JoinCondition
		Get
			If _Venc_descI_J Is Nothing Then
				_Venc_descI_J = TearOff.Venc_descI
			End If
			Return _Venc_descI_J
		End Get
	End Property
	Public ReadOnly Property ItemProc_descI() As JoinCondition
		Get
			If _ItemProc_descI_J Is Nothing Then
				_ItemProc_descI_J = TearOff.ItemProc_descI
			End If
			Return _ItemProc_descI_J
		End Get
	End Property
	Public ReadOnly Property Forn_descI() As JoinCondition
		Get
			If _Forn_descI_J Is Nothing Then
				_Forn_descI_J = TearOff.Forn_descI
			End If
			Return _Forn_descI_J
		End Get
	End Property
	Public ReadOnly Property CAP_descI() As JoinCondition
		Get
			If _CAP_descI_J Is Nothing Then
				_CAP_descI_J = TearOff.CAP_descI
			End If
			Return _CAP_descI_J
		End Get
	End Property
	Public ReadOnly Property Quem_descI() As JoinCondition
		Get
			If _Quem_descI_J Is Nothing Then
				_Quem_descI_J = TearOff.Quem_descI
			End If
			Return _Quem_descI_J
		End Get
	End Property
	Public ReadOnly Property CodigoCmf_DescI() As JoinCondition
		Get
			If _CodigoCmf_DescI_J Is Nothing Then
				_CodigoCmf_DescI_J = TearOff.CodigoCmf_DescI
			End If
			Return _CodigoCmf_DescI_J
		End Get
	End Property
	Public ReadOnly Property ChqNominal_DescI() As JoinCondition
		Get
			If _ChqNominal_DescI_J Is Nothing Then
				_ChqNominal_DescI_J = TearOff.ChqNominal_DescI
			End If
			Return _ChqNominal_DescI_J
		End Get
	End Property
	Public ReadOnly Property Valor_DescI() As JoinCondition
		Get
			If _Valor_DescI_J Is Nothing Then
				_Valor_DescI_J = TearOff.Valor_DescI
			End If
			Return _Valor_DescI_J
		End Get
	End Property
	Public ReadOnly Property FornProcPrincipal_DescI() As JoinCondition
		Get
			If _FornProcPrincipal_DescI_J Is Nothing Then
				_FornProcPrincipal_DescI_J = TearOff.FornProcPrincipal_DescI
			End If
			Return _FornProcPrincipal_DescI_J
		End Get
	End Property


	''' <summary>
	''' Backing fields for the cached join conditions; ClearJoinConditions resets them together with
	''' the dictionary.
	''' </summary>
	Private _Empresa_descI_J As JoinCondition = Nothing
	Private _Contrato_descI_J As JoinCondition = Nothing
	Private _Item_descI_J As JoinCondition = Nothing
	Private _Cod_DescI_J As JoinCondition = Nothing
	Private _Taxa_descI_J As JoinCondition = Nothing
	Private _DtCriacao_descI_J As JoinCondition = Nothing
	Private _Venc_descI_J As JoinCondition = Nothing
	Private _ItemProc_descI_J As JoinCondition = Nothing
	Private _Forn_descI_J As JoinCondition = Nothing
	Private _CAP_descI_J As JoinCondition = Nothing
	Private _Quem_descI_J As JoinCondition = Nothing
	Private _CodigoCmf_DescI_J As JoinCondition = Nothing
	Private _ChqNominal_DescI_J As JoinCondition = Nothing
	Private _Valor_DescI_J As JoinCondition = Nothing
	Private _FornProcPrincipal_DescI_J As JoinCondition = Nothing


	''' <summary>
	''' Looks up or creates a condition in the wrapped JoinParameter for each column, keyed by the
	''' bare column name, so repeated reads return the same condition even across different
	''' JoinClause wrappers.
	''' </summary>
	<ComVisible(False)> public class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub

		Public ReadOnly Property Empresa_descI() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_descI) Then
					where = Me._clause.JoinConditions(ColumnNames.Empresa_descI)
				Else
					' A new condition gets the Equal operand, the column's Parameters definition
					' and "DescItensContrato" as its last argument.
					where = new JoinCondition(ColumnNames.Empresa_descI, Parameters.Empresa_descI, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContrato")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property
		Public ReadOnly Property Contrato_descI() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_descI) Then
					where = Me._clause.JoinConditions(ColumnNames.Contrato_descI)
				Else
					where = new JoinCondition(ColumnNames.Contrato_descI, Parameters.Contrato_descI, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContrato")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property
		Public ReadOnly Property Item_descI() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_descI) Then
					where = Me._clause.JoinConditions(ColumnNames.Item_descI)
				Else
					where = new JoinCondition(ColumnNames.Item_descI, Parameters.Item_descI, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContrato")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property
		Public ReadOnly Property Cod_DescI() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Cod_DescI) Then
					where = Me._clause.JoinConditions(ColumnNames.Cod_DescI)
				Else
					where = new JoinCondition(ColumnNames.Cod_DescI, Parameters.Cod_DescI, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContrato")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property
		Public ReadOnly Property Taxa_descI() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Taxa_descI) Then
					where = Me._clause.JoinConditions(ColumnNames.Taxa_descI)
				Else
					where = new JoinCondition(ColumnNames.Taxa_descI, Parameters.Taxa_descI, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContrato")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property
		Public ReadOnly Property DtCriacao_descI() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtCriacao_descI) Then
					where = Me._clause.JoinConditions(ColumnNames.DtCriacao_descI)
				Else
					where = new JoinCondition(ColumnNames.DtCriacao_descI, Parameters.DtCriacao_descI, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContrato")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property
		Public ReadOnly Property Venc_descI() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Venc_descI) Then
					where = Me._clause.JoinConditions(ColumnNames.Venc_descI)
				Else
					where = new JoinCondition(ColumnNames.Venc_descI, Parameters.Venc_descI, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContrato")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property
		Public ReadOnly Property ItemProc_descI() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.ItemProc_descI) Then
					where = Me._clause.JoinConditions(ColumnNames.ItemProc_descI)
				Else
					where = new JoinCondition(ColumnNames.ItemProc_descI, Parameters.ItemProc_descI, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContrato")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property
		Public ReadOnly Property Forn_descI() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Forn_descI) Then
					where = Me._clause.JoinConditions(ColumnNames.Forn_descI)
				Else
					where = new JoinCondition(ColumnNames.Forn_descI, Parameters.Forn_descI, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContrato")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property
		Public ReadOnly Property CAP_descI() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CAP_descI) Then
					where = Me._clause.JoinConditions(ColumnNames.CAP_descI)
				Else
					where = new JoinCondition(ColumnNames.CAP_descI, Parameters.CAP_descI, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContrato")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property
		Public ReadOnly Property Quem_descI() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Quem_descI) Then
					where = Me._clause.JoinConditions(ColumnNames.Quem_descI)
				Else
					where = new JoinCondition(ColumnNames.Quem_descI, Parameters.Quem_descI, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContrato")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property
		Public ReadOnly Property CodigoCmf_DescI() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodigoCmf_DescI) Then
					where = Me._clause.JoinConditions(ColumnNames.CodigoCmf_DescI)
				Else
					where = new JoinCondition(ColumnNames.CodigoCmf_DescI, Parameters.CodigoCmf_DescI, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContrato")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property
		Public ReadOnly Property ChqNominal_DescI() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.ChqNominal_DescI) Then
					where = Me._clause.JoinConditions(ColumnNames.ChqNominal_DescI)
				Else
					where = new JoinCondition(ColumnNames.ChqNominal_DescI, Parameters.ChqNominal_DescI, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContrato")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property
		Public ReadOnly Property Valor_DescI() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_DescI) Then
					where = Me._clause.JoinConditions(ColumnNames.Valor_DescI)
				Else
					where = new JoinCondition(ColumnNames.Valor_DescI, Parameters.Valor_DescI, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContrato")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property
		Public ReadOnly Property FornProcPrincipal_DescI() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.FornProcPrincipal_DescI) Then
					where = Me._clause.JoinConditions(ColumnNames.FornProcPrincipal_DescI)
				Else
					where = new JoinCondition(ColumnNames.FornProcPrincipal_DescI, Parameters.FornProcPrincipal_DescI, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContrato")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Private _clause as JoinParameter
	End Class
End Class

''' <summary>
''' The join list that the entity's Joins property hands to Query.SetJoins. Its indexer wraps stored
''' JoinParameter entries in JoinClause objects.
''' </summary>
<ComVisible(False)> Public class JoinsProxy
	Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
	''' <summary>
	''' Returns Nothing for an alias that was never added, so callers must check the result before
	''' using it.
	''' </summary>
	Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			If Me.Contains(JoinedAlias) Then
				' Builds a new JoinClause on every lookup. Conditions added through it persist in
				' the underlying JoinParameter, but the wrapper's own field cache starts empty
				' each time.
				Return New JoinClause(MyBase.Item(JoinedAlias))
			Else
				Return Nothing
			End If
		End Get
	End Property
End Class
#End Region

End Class
