' Maps the AdContSi table onto a row-cursor entity. Typed and string properties read and write the
' current row. LoadAll and LoadByPrimaryKey fill the set with SQL text, and the Get*Command
' overrides give the base class ADO commands for insert, update and delete. Where, Aggregate and
' Joins hand out lazily built clause objects that register conditions on the entity's shared
' Query, so a condition exists as soon as it is first read. The info-object methods check required
' columns, then copy values between an AdContSiInfo and the current row, or pass the object to the
' base insert, alter and delete. Num_AdSi is both the primary key and the identity column.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL.DynamicQuery

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Each column appears in five places: a typed property, an s_ string property, a MyFields slot, a
''' ColumnNames constant and a Parameters entry. These lists must stay in step when a column is
''' added or renamed. The order in CreateParameters also drives the INSERT column list.
''' </summary>
Public MustInherit Class _AdContSi
	Inherits SqlClientEntity

#Region "Class Members"

		''' <summary>
		''' Holds one Field slot per column. Each typed property passes its slot, together with the
		''' column name, to GetField, so this single instance is shared by every property getter and
		''' setter of the entity.
		''' </summary>
		private fields as MyFields = new MyFields()
		''' <summary>
		''' Created on the first read of Where and kept for the life of the entity, so its cached
		''' conditions persist until WhereClauseReset is called.
		''' </summary>
		private _whereClause as WhereClause = nothing
		''' <summary>
		''' Created on the first read of Aggregate and kept, with the same life as the where clause.
		''' </summary>
		private _aggregateClause as AggregateClause = nothing
		''' <summary>
		''' Built on the first read of Joins and registered with the Query in that same step. Later
		''' reads reuse this proxy.
		''' </summary>
		private _joins as JoinsProxy = nothing


#End Region	

#Region ".ctor"

	Public Sub New() 
		' The table name. LoadAll uses it unbracketed; LoadByPrimaryKey, the INSERT and the DELETE
		' put it in brackets. Where conditions are registered under it as their source.
		MyBase.QuerySource = "AdContSi"
	End Sub

#End Region

#Region "AddNew"

	''' <summary>
	''' Adds a blank row through the base class and sets no column defaults. The overload that takes
	''' an info object is the one that fills the row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()

		
	End Sub
#End Region

#Region "LoadAll"

	Public Function LoadAll() As Boolean
		' Reads every row of the table with no parameters. The table name is joined in without
		' brackets, unlike the other statements in this class.
		return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
	End Function

#End Region

#Region "LoadByPrimaryKey"

	''' <summary>
	''' Loads the row whose identity key equals Num_AdSi and returns whatever LoadFromSql reports.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_AdSi As Integer) As Boolean

		' The dictionary maps the key's Parameter object to the requested value. It is used both
		' to build the declaration text and, in LoadFromSql, to bind the value.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim extraWhere as String = ""
		
		 parameters.Add(_AdContSi.Parameters.Num_AdSi, Num_AdSi)
		
		' The declaration text is placed in front of the SELECT in the same command text, so both
		' are sent together as one batch.
		Dim parm as String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		
		' The key condition comes from the inherited GetWherePrimaryKey rather than from a literal
		' written here.
		extraWhere = GetWherePrimaryKey()


		' For a key of 42, the text is the declaration, then SELECT * FROM [AdContSi] WHERE
		' followed by the key condition. The 42 is supplied through the parameters dictionary, not
		' spliced into the text.
		Return MyBase.LoadFromSql(parm + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + extraWhere , parameters, CommandTypeEnum.adCmdText)

	End Function

#End Region	

#Region "Column Names"

	''' <summary>
	''' Creates one AdContSiColumnNames on the first call and caches it in av, so repeated calls
	''' hand back the same object.
	''' </summary>
	Public Function ColumnNamesCOM() as AdContSiColumnNames
		If (av is nothing) Then
			av = New AdContSiColumnNames()
		End If		
		return av

	End Function 
	

	''' <summary>
	''' Stays Nothing until ColumnNamesCOM first runs.
	''' </summary>
	Private av as AdContSiColumnNames

#End Region	

#Region "Properties" 
	''' <summary>
	''' Each typed property goes through GetField with its MyFields slot and column name, then
	''' through the base typed getter or setter. No text conversion or empty-string handling happens
	''' here; that is what the s_ properties add.
	''' </summary>
	Public Overridable Property Empresa_AdSi As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_AdSi, ColumnNames.Empresa_AdSi))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_AdSi, ColumnNames.Empresa_AdSi), Value)
		End Set
	End Property

	''' <summary>
	''' String columns take the same GetField route. The property sets no length limit; the only one
	''' in this class is the VarChar 5 declared in the matching Parameters entry.
	''' </summary>
	Public Overridable Property Obra_AdSi As [String]
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_AdSi, ColumnNames.Obra_AdSi))
		End Get
		Set(ByVal Value As [String])
			MyBase.SetString(MyBase.GetField(fields.Obra_AdSi, ColumnNames.Obra_AdSi), Value)
		End Set
	End Property

	Public Overridable Property NumProc_AdSi As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_AdSi, ColumnNames.NumProc_AdSi))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumProc_AdSi, ColumnNames.NumProc_AdSi), Value)
		End Set
	End Property

	''' <summary>
	''' Its Parameters entry declares VarChar 10. This property itself does not shorten longer text.
	''' </summary>
	Public Overridable Property InsumoProc_AdSi As [String]
		Get
			Return MyBase.GetString(MyBase.GetField(fields.InsumoProc_AdSi, ColumnNames.InsumoProc_AdSi))
		End Get
		Set(ByVal Value As [String])
			MyBase.SetString(MyBase.GetField(fields.InsumoProc_AdSi, ColumnNames.InsumoProc_AdSi), Value)
		End Set
	End Property

	''' <summary>
	''' The longest text column, declared as VarChar 50 in Parameters.
	''' </summary>
	Public Overridable Property Item_AdSi As [String]
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Item_AdSi, ColumnNames.Item_AdSi))
		End Get
		Set(ByVal Value As [String])
			MyBase.SetString(MyBase.GetField(fields.Item_AdSi, ColumnNames.Item_AdSi), Value)
		End Set
	End Property

	Public Overridable Property Prod_AdSi As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Prod_AdSi, ColumnNames.Prod_AdSi))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Prod_AdSi, ColumnNames.Prod_AdSi), Value)
		End Set
	End Property

	Public Overridable Property Contrato_AdSi As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_AdSi, ColumnNames.Contrato_AdSi))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Contrato_AdSi, ColumnNames.Contrato_AdSi), Value)
		End Set
	End Property

	Public Overridable Property Comp_AdSi As [String]
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Comp_AdSi, ColumnNames.Comp_AdSi))
		End Get
		Set(ByVal Value As [String])
			MyBase.SetString(MyBase.GetField(fields.Comp_AdSi, ColumnNames.Comp_AdSi), Value)
		End Set
	End Property

	''' <summary>
	''' Declared as VarChar 10 in Parameters, like InsumoProc_AdSi and Comp_AdSi.
	''' </summary>
	Public Overridable Property InsumoPL_AdSi As [String]
		Get
			Return MyBase.GetString(MyBase.GetField(fields.InsumoPL_AdSi, ColumnNames.InsumoPL_AdSi))
		End Get
		Set(ByVal Value As [String])
			MyBase.SetString(MyBase.GetField(fields.InsumoPL_AdSi, ColumnNames.InsumoPL_AdSi), Value)
		End Set
	End Property

	''' <summary>
	''' The only date column. Its s_ form converts through GetDateTimeAsString and
	''' SetDateTimeAsString, and ValidaDadosNotNull tests it against a date literal instead of
	''' against Nothing.
	''' </summary>
	Public Overridable Property PLMes_AdSi As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.PLMes_AdSi, ColumnNames.PLMes_AdSi))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.PLMes_AdSi, ColumnNames.PLMes_AdSi), Value)
		End Set
	End Property

	Public Overridable Property NumContrato_AdSi As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumContrato_AdSi, ColumnNames.NumContrato_AdSi))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumContrato_AdSi, ColumnNames.NumContrato_AdSi), Value)
		End Set
	End Property

	Public Overridable Property NumAd_AdSi As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumAd_AdSi, ColumnNames.NumAd_AdSi))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumAd_AdSi, ColumnNames.NumAd_AdSi), Value)
		End Set
	End Property

	''' <summary>
	''' The only Double column, and the only one whose parameter is built from an ADO data type
	''' instead of a SqlDbType.
	''' </summary>
	Public Overridable Property Preco_AdSi As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Preco_AdSi, ColumnNames.Preco_AdSi))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Preco_AdSi, ColumnNames.Preco_AdSi), Value)
		End Set
	End Property

	''' <summary>
	''' A Short column, like Empresa_AdSi. AddNew with an info object copies a null here as a null,
	''' not as a number.
	''' </summary>
	Public Overridable Property ItemCont_AdSi As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.ItemCont_AdSi, ColumnNames.ItemCont_AdSi))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.ItemCont_AdSi, ColumnNames.ItemCont_AdSi), Value)
		End Set
	End Property

	''' <summary>
	''' The key and identity column. GetInsertCommand leaves it out of the column list and binds its
	''' parameter as output, so a value set here is not written by that INSERT.
	''' </summary>
	Public Overridable Property Num_AdSi As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_AdSi, ColumnNames.Num_AdSi))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_AdSi, ColumnNames.Num_AdSi), Value)
		End Set
	End Property


#End Region  
	
#Region "String Properties" 

	''' <summary>
	''' Each s_ property turns a null column into String.Empty on read and turns String.Empty back
	''' into a null column on write, so a value read and written back unchanged keeps a null as
	''' null. Any other text is parsed by the base Set...AsString helper and stored through the
	''' typed property.
	''' </summary>
	Public Overridable Property s_Empresa_AdSi As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_AdSi) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_AdSi, ColumnNames.Empresa_AdSi))
			End If
		End Get
		Set(ByVal Value As String)
			' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
			' also sets the column to null.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Empresa_AdSi)
			Else
				' Parsing happens in SetShortAsString, so which texts are accepted, such as "12",
				' depends on that helper and not on this property.
				Me.Empresa_AdSi = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_AdSi As String
		Get
			If Me.IsColumnNull(ColumnNames.Obra_AdSi) Then
				Return String.Empty
			Else
				' Even string columns pass through GetStringAsString and SetStringAsString, so a
				' non-empty value goes through the same helper layer as the numeric ones.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_AdSi, ColumnNames.Obra_AdSi))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Obra_AdSi)
			Else
				Me.Obra_AdSi = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumProc_AdSi As String
		Get
			If Me.IsColumnNull(ColumnNames.NumProc_AdSi) Then
				Return String.Empty
			Else
				' An empty string never reaches the Integer helpers, because the setter tests for
				' it first and nulls the column instead.
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_AdSi, ColumnNames.NumProc_AdSi))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumProc_AdSi)
			Else
				Me.NumProc_AdSi = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_InsumoProc_AdSi As String
		Get
			If Me.IsColumnNull(ColumnNames.InsumoProc_AdSi) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.InsumoProc_AdSi, ColumnNames.InsumoProc_AdSi))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.InsumoProc_AdSi)
			Else
				Me.InsumoProc_AdSi = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Item_AdSi As String
		Get
			If Me.IsColumnNull(ColumnNames.Item_AdSi) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_AdSi, ColumnNames.Item_AdSi))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Item_AdSi)
			Else
				Me.Item_AdSi = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Prod_AdSi As String
		Get
			If Me.IsColumnNull(ColumnNames.Prod_AdSi) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Prod_AdSi, ColumnNames.Prod_AdSi))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Prod_AdSi)
			Else
				Me.Prod_AdSi = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Contrato_AdSi As String
		Get
			If Me.IsColumnNull(ColumnNames.Contrato_AdSi) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_AdSi, ColumnNames.Contrato_AdSi))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Contrato_AdSi)
			Else
				Me.Contrato_AdSi = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Comp_AdSi As String
		Get
			If Me.IsColumnNull(ColumnNames.Comp_AdSi) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Comp_AdSi, ColumnNames.Comp_AdSi))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Comp_AdSi)
			Else
				Me.Comp_AdSi = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_InsumoPL_AdSi As String
		Get
			If Me.IsColumnNull(ColumnNames.InsumoPL_AdSi) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.InsumoPL_AdSi, ColumnNames.InsumoPL_AdSi))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.InsumoPL_AdSi)
			Else
				Me.InsumoPL_AdSi = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PLMes_AdSi As String
		Get
			If Me.IsColumnNull(ColumnNames.PLMes_AdSi) Then
				Return String.Empty
			Else
				' The text format of the date comes from GetDateTimeAsString, not from this
				' property.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.PLMes_AdSi, ColumnNames.PLMes_AdSi))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.PLMes_AdSi)
			Else
				' Assigning back the text read from s_PLMes_AdSi relies on SetDateTimeAsString
				' accepting the format that GetDateTimeAsString produced.
				Me.PLMes_AdSi = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumContrato_AdSi As String
		Get
			If Me.IsColumnNull(ColumnNames.NumContrato_AdSi) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumContrato_AdSi, ColumnNames.NumContrato_AdSi))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumContrato_AdSi)
			Else
				Me.NumContrato_AdSi = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumAd_AdSi As String
		Get
			If Me.IsColumnNull(ColumnNames.NumAd_AdSi) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumAd_AdSi, ColumnNames.NumAd_AdSi))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumAd_AdSi)
			Else
				Me.NumAd_AdSi = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Preco_AdSi As String
		Get
			If Me.IsColumnNull(ColumnNames.Preco_AdSi) Then
				Return String.Empty
			Else
				' How many decimals appear in the text is decided by GetDoubleAsString.
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Preco_AdSi, ColumnNames.Preco_AdSi))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Preco_AdSi)
			Else
				Me.Preco_AdSi = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ItemCont_AdSi As String
		Get
			If Me.IsColumnNull(ColumnNames.ItemCont_AdSi) Then
				Return String.Empty
			Else
				' Read as text through GetShortAsString, the same helper that s_Empresa_AdSi uses.
				Return MyBase.GetShortAsString(MyBase.GetField(fields.ItemCont_AdSi, ColumnNames.ItemCont_AdSi))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ItemCont_AdSi)
			Else
				Me.ItemCont_AdSi = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same pattern applied to the key column: an empty string nulls the key of the current row.
	''' </summary>
	Public Overridable Property s_Num_AdSi As String
		Get
			If Me.IsColumnNull(ColumnNames.Num_AdSi) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_AdSi, ColumnNames.Num_AdSi))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Num_AdSi)
			Else
				Me.Num_AdSi = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property


#End Region  	

#Region "Where Clause"
    ''' <summary>
    ''' Creates the WhereClause on the first read, bound to this entity, and returns the same object
    ''' afterwards. Conditions set through it therefore accumulate on this entity's Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
	
            Return _whereClause
        End Get
    End Property

	''' <summary>
	''' Same lazy pattern as Where, for aggregate parameters.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
	
            Return _aggregateClause
        End Get
    End Property


#End Region	

#Region "Insert Command"
	''' <summary>
	''' Builds a parameterised INSERT with positional placeholders. Every parameter from
	''' CreateParameters except the key becomes one column and one ?. The key, appended last,
	''' becomes the final ?, which receives SCOPE_IDENTITY().
	''' </summary>
	protected overrides function GetInsertCommand() as UAUADODB.Command

		Dim command as UAUADODB.Command = new UAUADODB.Command()
		Dim fieldNames as new Text.StringBuilder()
		Dim varList as new Text.StringBuilder()
		

		command.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(command)

		' Walks the parameters in the order CreateParameters appended them. That order is what
		' pairs each column name with its ? when the command runs.
		For Each param as UAUADODB.Parameter in command.Parameters
			' The key is left out because it is the identity column named by GetIdentityField; its
			' value is read back through SCOPE_IDENTITY() below.
			If Not (param.Name = _AdContSi.Parameters.Num_AdSi.Name) Then
				fieldNames.Append("[")
				' Parameter names carry an @ prefix. Removing it gives the column name, so
				' "@Obra_AdSi" becomes "[Obra_AdSi],".
				fieldNames.Append(param.Name.Replace("@", ""))
				fieldNames.Append("],")
				' One ? per listed column, each followed by a comma; the trailing comma is trimmed
				' after the loop.
				varList.Append("?,")
			End If
		Next
		
		Dim p as UAUADODB.Parameter = New UAUADODB.Parameter
		' Looks the key up by name in this command's own collection, so the direction is set on
		' the object that will actually be bound: the last one appended.
		p = command.Parameters(_AdContSi.Parameters.Num_AdSi.Name)
		' As an output parameter, the key receives the value chosen by the trailing SELECT once
		' the row has been inserted.
		p.Direction = ParameterDirectionEnum.adParamOutput
		
		' SCOPE_IDENTITY() returns the identity created in the current scope, so an identity
		' created by a trigger on the table does not end up in the key.
		Dim sql as String = "INSERT INTO [{0}] ({1}) VALUES ({2}) " _
					& " SELECT {3} = SCOPE_IDENTITY()  "
		

		' ToString(0, Length - 1) drops the trailing comma of each list. With 14 non-key columns
		' the text is INSERT INTO [AdContSi] ([Empresa_AdSi],...,[ItemCont_AdSi]) VALUES (?,...,?)
		' SELECT ? = SCOPE_IDENTITY(), with 15 placeholders in all. Neither list is ever empty,
		' because CreateParameters appends 14 non-key parameters on every call.
		command.CommandText = string.Format( sql, new object() {QuerySource, fieldNames.ToString(0, fieldNames.Length-1), varList.ToString(0, varList.Length -1), "?" })

		return command
	End Function
#End Region	

#Region "Update Command"
	''' <summary>
	''' Binds every column, key included, in CreateParameters order. The statement text comes from
	''' the inherited GetSQLUpdate, which receives that same collection.
	''' </summary>
	protected overrides function GetUpdateCommand() as UAUADODB.Command
		Dim command as UAUADODB.Command = new UAUADODB.Command()
		command.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(command)

		command.CommandText = GetSQLUpdate(command.Parameters)
		
		Return command
	End Function
#End Region

#Region "Delete Command"

	''' <summary>
	''' Binds only the key parameter, then puts the declaration text built from this one-parameter
	''' command in front of the DELETE. This is the same shape LoadByPrimaryKey uses for its SELECT.
	''' </summary>
	protected overrides function GetDeleteCommand() as UAUADODB.Command

		Dim strSQL as new Text.StringBuilder()

		Dim command as UAUADODB.Command = new UAUADODB.Command()

		command.CommandType = CommandTypeEnum.adCmdText

		' GetPrimaryKeyFields names only Num_AdSi, which matches the single parameter bound here.
		command.Parameters.Append(_AdContSi.Parameters.Num_AdSi)

		command.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(command)
		command.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()

		Return command
	End Function
#End Region	
	
#Region "Create Parameters"
	
	''' <summary>
	''' Appends a parameter for each column in a fixed order, with the key last. GetInsertCommand
	''' relies on the key being last for its output placeholder, so a new column belongs before it.
	''' </summary>
	Private Sub CreateParameters(byVal cmd as UAUADODB.Command)

			
		cmd.Parameters.Append(_AdContSi.Parameters.Empresa_AdSi)
		
		cmd.Parameters.Append(_AdContSi.Parameters.Obra_AdSi)
		
		cmd.Parameters.Append(_AdContSi.Parameters.NumProc_AdSi)
		
		cmd.Parameters.Append(_AdContSi.Parameters.InsumoProc_AdSi)
		
		cmd.Parameters.Append(_AdContSi.Parameters.Item_AdSi)
		
		cmd.Parameters.Append(_AdContSi.Parameters.Prod_AdSi)
		
		cmd.Parameters.Append(_AdContSi.Parameters.Contrato_AdSi)
		
		cmd.Parameters.Append(_AdContSi.Parameters.Comp_AdSi)
		
		cmd.Parameters.Append(_AdContSi.Parameters.InsumoPL_AdSi)
		
		cmd.Parameters.Append(_AdContSi.Parameters.PLMes_AdSi)
		
		cmd.Parameters.Append(_AdContSi.Parameters.NumContrato_AdSi)
		
		cmd.Parameters.Append(_AdContSi.Parameters.NumAd_AdSi)
		
		cmd.Parameters.Append(_AdContSi.Parameters.Preco_AdSi)
		
		cmd.Parameters.Append(_AdContSi.Parameters.ItemCont_AdSi)
		
		' Kept last: the INSERT's final ? is the SCOPE_IDENTITY() target and binds to this
		' position.
		cmd.Parameters.Append(_AdContSi.Parameters.Num_AdSi)
		
	End Sub
#End Region	

#Region "Primary Key"

	''' <summary>
	''' The key is the single column Num_AdSi, the same column GetIdentityField names, so a row's
	''' key and its identity are one value.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.Num_AdSi}
	End Function

	''' <summary>
	''' Names the column whose value the database generates. The INSERT built above leaves this
	''' column out of its column list.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return ColumnNames.Num_AdSi
	End Function

#End Region

#Region "Item"

	''' <summary>
	''' Positions the cursor by counting MoveNext calls from the first row, so one call can take up
	''' to RowCount - 1 moves.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer

		' An index at or past RowCount moves the cursor to the last row. An index of zero or
		' less stops on the first row. Any other index k moves k times from the first row, so
		' Index 3 lands on the fourth row.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' With RowCount 5 the loop runs 0 To 3, four moves, ending on the fifth row. With
			' RowCount 0 the range 0 To -2 makes no moves, so an empty set only gets Rewind.
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

#End Region

#Region "Parameters"
	''' <summary>
	''' Each property asks CriaADODBAParameter for a parameter on every read, and each command
	''' appends what it gets. Names carry the @ prefix that the INSERT builder strips.
	''' </summary>
	<Runtime.InteropServices.ComVisible(False)> _
	public class Parameters 
		
		
		''' <summary>
		''' Empresa_AdSi and ItemCont_AdSi are the two SmallInt parameters, matching their Short
		''' properties.
		''' </summary>
		Public Shared ReadOnly Property Empresa_AdSi() As UAUADODB.Parameter
			Get
				' Empresa_AdSi
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_AdSi", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Obra_AdSi() As UAUADODB.Parameter
			Get
				' Obra_AdSi
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_AdSi", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
		
		''' <summary>
		''' Int parameters pass a size of 0, as do the SmallInt and DateTime ones. Only the VarChar
		''' entries pass a length.
		''' </summary>
		Public Shared ReadOnly Property NumProc_AdSi() As UAUADODB.Parameter
			Get
				' NumProc_AdSi
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc_AdSi", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property InsumoProc_AdSi() As UAUADODB.Parameter
			Get
				' InsumoProc_AdSi
				Return UAUADODBUtil.CriaADODBAParameter("@InsumoProc_AdSi", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property
		
		Public Shared ReadOnly Property Item_AdSi() As UAUADODB.Parameter
			Get
				' Item_AdSi
				Return UAUADODBUtil.CriaADODBAParameter("@Item_AdSi", System.Data.SqlDbType.VarChar, 50)
			End Get
		End Property
		
		Public Shared ReadOnly Property Prod_AdSi() As UAUADODB.Parameter
			Get
				' Prod_AdSi
				Return UAUADODBUtil.CriaADODBAParameter("@Prod_AdSi", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Contrato_AdSi() As UAUADODB.Parameter
			Get
				' Contrato_AdSi
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_AdSi", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Comp_AdSi() As UAUADODB.Parameter
			Get
				' Comp_AdSi
				Return UAUADODBUtil.CriaADODBAParameter("@Comp_AdSi", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property
		
		Public Shared ReadOnly Property InsumoPL_AdSi() As UAUADODB.Parameter
			Get
				' InsumoPL_AdSi
				Return UAUADODBUtil.CriaADODBAParameter("@InsumoPL_AdSi", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property
		
		Public Shared ReadOnly Property PLMes_AdSi() As UAUADODB.Parameter
			Get
				' PLMes_AdSi
				Return UAUADODBUtil.CriaADODBAParameter("@PLMes_AdSi", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumContrato_AdSi() As UAUADODB.Parameter
			Get
				' NumContrato_AdSi
				Return UAUADODBUtil.CriaADODBAParameter("@NumContrato_AdSi", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumAd_AdSi() As UAUADODB.Parameter
			Get
				' NumAd_AdSi
				Return UAUADODBUtil.CriaADODBAParameter("@NumAd_AdSi", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		''' <summary>
		''' Built with the ADO adDouble type and two extra arguments, instead of a SqlDbType and one
		''' size. It is the only entry that uses this overload.
		''' </summary>
		Public Shared ReadOnly Property Preco_AdSi() As UAUADODB.Parameter
			Get
				' Preco_AdSi
				Return UAUADODBUtil.CriaADODBAParameter("@Preco_AdSi", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property ItemCont_AdSi() As UAUADODB.Parameter
			Get
				' ItemCont_AdSi
				Return UAUADODBUtil.CriaADODBAParameter("@ItemCont_AdSi", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		''' <summary>
		''' Used as input by the UPDATE and DELETE commands. Only the INSERT command switches it to
		''' output, on the object looked up in its own collection.
		''' </summary>
		Public Shared ReadOnly Property Num_AdSi() As UAUADODB.Parameter
			Get
				' Num_AdSi
				Return UAUADODBUtil.CriaADODBAParameter("@Num_AdSi", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
	End Class
#End Region	

#Region "AdContSiColumnNames Class"
	''' <summary>
	''' ComClass exposes these read-only properties to COM callers. Each one returns the matching
	''' AdContSi.ColumnNames constant, so the texts are defined in one place.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public class AdContSiColumnNames
	
		
		Public ReadOnly Property Empresa_AdSi() As String
			Get
				Return AdContSi.ColumnNames.Empresa_AdSi
			End Get
		End Property
		
		Public ReadOnly Property Obra_AdSi() As String
			Get
				Return AdContSi.ColumnNames.Obra_AdSi
			End Get
		End Property
		
		Public ReadOnly Property NumProc_AdSi() As String
			Get
				Return AdContSi.ColumnNames.NumProc_AdSi
			End Get
		End Property
		
		Public ReadOnly Property InsumoProc_AdSi() As String
			Get
				Return AdContSi.ColumnNames.InsumoProc_AdSi
			End Get
		End Property
		
		Public ReadOnly Property Item_AdSi() As String
			Get
				Return AdContSi.ColumnNames.Item_AdSi
			End Get
		End Property
		
		Public ReadOnly Property Prod_AdSi() As String
			Get
				Return AdContSi.ColumnNames.Prod_AdSi
			End Get
		End Property
		
		Public ReadOnly Property Contrato_AdSi() As String
			Get
				Return AdContSi.ColumnNames.Contrato_AdSi
			End Get
		End Property
		
		Public ReadOnly Property Comp_AdSi() As String
			Get
				Return AdContSi.ColumnNames.Comp_AdSi
			End Get
		End Property
		
		Public ReadOnly Property InsumoPL_AdSi() As String
			Get
				Return AdContSi.ColumnNames.InsumoPL_AdSi
			End Get
		End Property
		
		Public ReadOnly Property PLMes_AdSi() As String
			Get
				Return AdContSi.ColumnNames.PLMes_AdSi
			End Get
		End Property
		
		Public ReadOnly Property NumContrato_AdSi() As String
			Get
				Return AdContSi.ColumnNames.NumContrato_AdSi
			End Get
		End Property
		
		Public ReadOnly Property NumAd_AdSi() As String
			Get
				Return AdContSi.ColumnNames.NumAd_AdSi
			End Get
		End Property
		
		Public ReadOnly Property Preco_AdSi() As String
			Get
				Return AdContSi.ColumnNames.Preco_AdSi
			End Get
		End Property
		
		Public ReadOnly Property ItemCont_AdSi() As String
			Get
				Return AdContSi.ColumnNames.ItemCont_AdSi
			End Get
		End Property
		
		Public ReadOnly Property Num_AdSi() As String
			Get
				Return AdContSi.ColumnNames.Num_AdSi
			End Get
		End Property
	End Class
#End Region	

#Region "Column Names Class"
	
	''' <summary>
	''' Column name constants used by the properties, validation, where, aggregate and join code.
	''' Each value equals the parameter name without its @.
	''' </summary>
	<Runtime.InteropServices.ComVisible(False)> _
	Public class ColumnNames 
		
		Public Const Empresa_AdSi As String = "Empresa_AdSi"
		Public Const Obra_AdSi As String = "Obra_AdSi"
		Public Const NumProc_AdSi As String = "NumProc_AdSi"
		Public Const InsumoProc_AdSi As String = "InsumoProc_AdSi"
		Public Const Item_AdSi As String = "Item_AdSi"
		Public Const Prod_AdSi As String = "Prod_AdSi"
		Public Const Contrato_AdSi As String = "Contrato_AdSi"
		Public Const Comp_AdSi As String = "Comp_AdSi"
		Public Const InsumoPL_AdSi As String = "InsumoPL_AdSi"
		Public Const PLMes_AdSi As String = "PLMes_AdSi"
		Public Const NumContrato_AdSi As String = "NumContrato_AdSi"
		Public Const NumAd_AdSi As String = "NumAd_AdSi"
		Public Const Preco_AdSi As String = "Preco_AdSi"
		Public Const ItemCont_AdSi As String = "ItemCont_AdSi"
		Public Const Num_AdSi As String = "Num_AdSi"
	End Class
#End Region	

#Region "Internal MyFields Class"
	''' <summary>
	''' A plain holder with one Field slot per column, created once per entity through the fields
	''' member. It performs no lookups itself.
	''' </summary>
	Private Class MyFields
		
		Private _Empresa_AdSi as UAUADODB.Field 
		Public Property Empresa_AdSi as UAUADODB.Field 
			Get
				Return _Empresa_AdSi
			End Get
			Set
				 _Empresa_AdSi = value
			End Set
		End Property

		Private _Obra_AdSi as UAUADODB.Field 
		Public Property Obra_AdSi as UAUADODB.Field 
			Get
				Return _Obra_AdSi
			End Get
			Set
				 _Obra_AdSi = value
			End Set
		End Property

		Private _NumProc_AdSi as UAUADODB.Field 
		Public Property NumProc_AdSi as UAUADODB.Field 
			Get
				Return _NumProc_AdSi
			End Get
			Set
				 _NumProc_AdSi = value
			End Set
		End Property

		Private _InsumoProc_AdSi as UAUADODB.Field 
		Public Property InsumoProc_AdSi as UAUADODB.Field 
			Get
				Return _InsumoProc_AdSi
			End Get
			Set
				 _InsumoProc_AdSi = value
			End Set
		End Property

		Private _Item_AdSi as UAUADODB.Field 
		Public Property Item_AdSi as UAUADODB.Field 
			Get
				Return _Item_AdSi
			End Get
			Set
				 _Item_AdSi = value
			End Set
		End Property

		Private _Prod_AdSi as UAUADODB.Field 
		Public Property Prod_AdSi as UAUADODB.Field 
			Get
				Return _Prod_AdSi
			End Get
			Set
				 _Prod_AdSi = value
			End Set
		End Property

		Private _Contrato_AdSi as UAUADODB.Field 
		Public Property Contrato_AdSi as UAUADODB.Field 
			Get
				Return _Contrato_AdSi
			End Get
			Set
				 _Contrato_AdSi = value
			End Set
		End Property

		Private _Comp_AdSi as UAUADODB.Field 
		Public Property Comp_AdSi as UAUADODB.Field 
			Get
				Return _Comp_AdSi
			End Get
			Set
				 _Comp_AdSi = value
			End Set
		End Property

		Private _InsumoPL_AdSi as UAUADODB.Field 
		Public Property InsumoPL_AdSi as UAUADODB.Field 
			Get
				Return _InsumoPL_AdSi
			End Get
			Set
				 _InsumoPL_AdSi = value
			End Set
		End Property

		Private _PLMes_AdSi as UAUADODB.Field 
		Public Property PLMes_AdSi as UAUADODB.Field 
			Get
				Return _PLMes_AdSi
			End Get
			Set
				 _PLMes_AdSi = value
			End Set
		End Property

		Private _NumContrato_AdSi as UAUADODB.Field 
		Public Property NumContrato_AdSi as UAUADODB.Field 
			Get
				Return _NumContrato_AdSi
			End Get
			Set
				 _NumContrato_AdSi = value
			End Set
		End Property

		Private _NumAd_AdSi as UAUADODB.Field 
		Public Property NumAd_AdSi as UAUADODB.Field 
			Get
				Return _NumAd_AdSi
			End Get
			Set
				 _NumAd_AdSi = value
			End Set
		End Property

		Private _Preco_AdSi as UAUADODB.Field 
		Public Property Preco_AdSi as UAUADODB.Field 
			Get
				Return _Preco_AdSi
			End Get
			Set
				 _Preco_AdSi = value
			End Set
		End Property

		Private _ItemCont_AdSi as UAUADODB.Field 
		Public Property ItemCont_AdSi as UAUADODB.Field 
			Get
				Return _ItemCont_AdSi
			End Get
			Set
				 _ItemCont_AdSi = value
			End Set
		End Property

		Private _Num_AdSi as UAUADODB.Field 
		Public Property Num_AdSi as UAUADODB.Field 
			Get
				Return _Num_AdSi
			End Get
			Set
				 _Num_AdSi = value
			End Set
		End Property


	End Class
#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality conditions per column. Reading a property through TearOff makes and
    ''' registers a new WhereParameter every time. The plain properties make one on the first read
    ''' and then return the cached object.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)> _
    Public class WhereClause

        ''' <summary>
        ''' Keeps the entity, so every condition goes to the same Query and carries the entity's
        ''' QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created on the first read; there is one tear-off object per clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		<Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_AdSi() As WhereParameter
				Get
					' Each condition starts with the Equal operand and the column's own parameter
					' description. It is registered in the Query before it is returned, so it is
					' already part of the query when the caller receives it.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_AdSi, Parameters.Empresa_AdSi, WhereParameter.Operand.Equal)
					' Registration happens on every read. Reading TearOff.Empresa_AdSi twice adds
					' two separate conditions on the column, each returned to its own caller.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_AdSi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_AdSi, Parameters.Obra_AdSi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_AdSi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_AdSi, Parameters.NumProc_AdSi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InsumoProc_AdSi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.InsumoProc_AdSi, Parameters.InsumoProc_AdSi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_AdSi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_AdSi, Parameters.Item_AdSi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Prod_AdSi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_AdSi, Parameters.Prod_AdSi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_AdSi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_AdSi, Parameters.Contrato_AdSi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Comp_AdSi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Comp_AdSi, Parameters.Comp_AdSi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InsumoPL_AdSi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.InsumoPL_AdSi, Parameters.InsumoPL_AdSi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PLMes_AdSi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PLMes_AdSi, Parameters.PLMes_AdSi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumContrato_AdSi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumContrato_AdSi, Parameters.NumContrato_AdSi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAd_AdSi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAd_AdSi, Parameters.NumAd_AdSi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Preco_AdSi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Preco_AdSi, Parameters.Preco_AdSi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemCont_AdSi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemCont_AdSi, Parameters.ItemCont_AdSi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_AdSi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_AdSi, Parameters.Num_AdSi, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back reference used to reach the entity's Query and QuerySource.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Returns the cached condition after the first read, so Where.Empresa_AdSi names one
		''' condition however often it is read, until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_AdSi() As WhereParameter
			Get
				If _Empresa_AdSi_W Is Nothing Then
					_Empresa_AdSi_W = TearOff.Empresa_AdSi
				End If
				Return _Empresa_AdSi_W
			End Get
		End Property

		Public ReadOnly Property Obra_AdSi() As WhereParameter
			Get
				If _Obra_AdSi_W Is Nothing Then
					_Obra_AdSi_W = TearOff.Obra_AdSi
				End If
				Return _Obra_AdSi_W
			End Get
		End Property

		Public ReadOnly Property NumProc_AdSi() As WhereParameter
			Get
				If _NumProc_AdSi_W Is Nothing Then
					_NumProc_AdSi_W = TearOff.NumProc_AdSi
				End If
				Return _NumProc_AdSi_W
			End Get
		End Property

		Public ReadOnly Property InsumoProc_AdSi() As WhereParameter
			Get
				If _InsumoProc_AdSi_W Is Nothing Then
					_InsumoProc_AdSi_W = TearOff.InsumoProc_AdSi
				End If
				Return _InsumoProc_AdSi_W
			End Get
		End Property

		Public ReadOnly Property Item_AdSi() As WhereParameter
			Get
				If _Item_AdSi_W Is Nothing Then
					_Item_AdSi_W = TearOff.Item_AdSi
				End If
				Return _Item_AdSi_W
			End Get
		End Property

		Public ReadOnly Property Prod_AdSi() As WhereParameter
			Get
				If _Prod_AdSi_W Is Nothing Then
					_Prod_AdSi_W = TearOff.Prod_AdSi
				End If
				Return _Prod_AdSi_W
			End Get
		End Property

		Public ReadOnly Property Contrato_AdSi() As WhereParameter
			Get
				If _Contrato_AdSi_W Is Nothing Then
					_Contrato_AdSi_W = TearOff.Contrato_AdSi
				End If
				Return _Contrato_AdSi_W
			End Get
		End Property

		Public ReadOnly Property Comp_AdSi() As WhereParameter
			Get
				If _Comp_AdSi_W Is Nothing Then
					_Comp_AdSi_W = TearOff.Comp_AdSi
				End If
				Return _Comp_AdSi_W
			End Get
		End Property

		Public ReadOnly Property InsumoPL_AdSi() As WhereParameter
			Get
				If _InsumoPL_AdSi_W Is Nothing Then
					_InsumoPL_AdSi_W = TearOff.InsumoPL_AdSi
				End If
				Return _InsumoPL_AdSi_W
			End Get
		End Property

		Public ReadOnly Property PLMes_AdSi() As WhereParameter
			Get
				If _PLMes_AdSi_W Is Nothing Then
					_PLMes_AdSi_W = TearOff.PLMes_AdSi
				End If
				Return _PLMes_AdSi_W
			End Get
		End Property

		Public ReadOnly Property NumContrato_AdSi() As WhereParameter
			Get
				If _NumContrato_AdSi_W Is Nothing Then
					_NumContrato_AdSi_W = TearOff.NumContrato_AdSi
				End If
				Return _NumContrato_AdSi_W
			End Get
		End Property

		Public ReadOnly Property NumAd_AdSi() As WhereParameter
			Get
				If _NumAd_AdSi_W Is Nothing Then
					_NumAd_AdSi_W = TearOff.NumAd_AdSi
				End If
				Return _NumAd_AdSi_W
			End Get
		End Property

		Public ReadOnly Property Preco_AdSi() As WhereParameter
			Get
				If _Preco_AdSi_W Is Nothing Then
					_Preco_AdSi_W = TearOff.Preco_AdSi
				End If
				Return _Preco_AdSi_W
			End Get
		End Property

		Public ReadOnly Property ItemCont_AdSi() As WhereParameter
			Get
				If _ItemCont_AdSi_W Is Nothing Then
					_ItemCont_AdSi_W = TearOff.ItemCont_AdSi
				End If
				Return _ItemCont_AdSi_W
			End Get
		End Property

		Public ReadOnly Property Num_AdSi() As WhereParameter
			Get
				If _Num_AdSi_W Is Nothing Then
					_Num_AdSi_W = TearOff.Num_AdSi
				End If
				Return _Num_AdSi_W
			End Get
		End Property


		''' <summary>
		''' One cache slot per column for the plain properties. Nothing means the next read will
		''' register a new condition.
		''' </summary>
		Private _Empresa_AdSi_W as WhereParameter = nothing
		Private _Obra_AdSi_W as WhereParameter = nothing
		Private _NumProc_AdSi_W as WhereParameter = nothing
		Private _InsumoProc_AdSi_W as WhereParameter = nothing
		Private _Item_AdSi_W as WhereParameter = nothing
		Private _Prod_AdSi_W as WhereParameter = nothing
		Private _Contrato_AdSi_W as WhereParameter = nothing
		Private _Comp_AdSi_W as WhereParameter = nothing
		Private _InsumoPL_AdSi_W as WhereParameter = nothing
		Private _PLMes_AdSi_W as WhereParameter = nothing
		Private _NumContrato_AdSi_W as WhereParameter = nothing
		Private _NumAd_AdSi_W as WhereParameter = nothing
		Private _Preco_AdSi_W as WhereParameter = nothing
		Private _ItemCont_AdSi_W as WhereParameter = nothing
		Private _Num_AdSi_W as WhereParameter = nothing

		''' <summary>
		''' Clears the cached conditions and then flushes the Query's where parameters, so both
		''' start empty. Clearing only the caches would leave the old conditions in the Query.
		''' Flushing only would leave the properties returning objects that are no longer
		''' registered.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_AdSi_W = nothing
			_Obra_AdSi_W = nothing
			_NumProc_AdSi_W = nothing
			_InsumoProc_AdSi_W = nothing
			_Item_AdSi_W = nothing
			_Prod_AdSi_W = nothing
			_Contrato_AdSi_W = nothing
			_Comp_AdSi_W = nothing
			_InsumoPL_AdSi_W = nothing
			_PLMes_AdSi_W = nothing
			_NumContrato_AdSi_W = nothing
			_NumAd_AdSi_W = nothing
			_Preco_AdSi_W = nothing
			_ItemCont_AdSi_W = nothing
			_Num_AdSi_W = nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives every condition made by this clause.
		''' </summary>
		Private _entity as BusinessEntity
		Private _tearOff as TearOffWhereParameter
    End Class	

    ''' <summary>
    ''' Same structure as WhereClause, for aggregate parameters. They are added with
    ''' AddAggregateParameter, which takes no QuerySource.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)> _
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
		<Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_AdSi() As AggregateParameter
				Get
					' A new AggregateParameter is made and registered on every TearOff read; only
					' the plain properties of the outer clause cache it.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_AdSi, Parameters.Empresa_AdSi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_AdSi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_AdSi, Parameters.Obra_AdSi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_AdSi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_AdSi, Parameters.NumProc_AdSi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InsumoProc_AdSi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InsumoProc_AdSi, Parameters.InsumoProc_AdSi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_AdSi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_AdSi, Parameters.Item_AdSi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Prod_AdSi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_AdSi, Parameters.Prod_AdSi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_AdSi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_AdSi, Parameters.Contrato_AdSi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Comp_AdSi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Comp_AdSi, Parameters.Comp_AdSi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InsumoPL_AdSi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InsumoPL_AdSi, Parameters.InsumoPL_AdSi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PLMes_AdSi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PLMes_AdSi, Parameters.PLMes_AdSi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumContrato_AdSi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumContrato_AdSi, Parameters.NumContrato_AdSi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAd_AdSi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAd_AdSi, Parameters.NumAd_AdSi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Preco_AdSi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Preco_AdSi, Parameters.Preco_AdSi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemCont_AdSi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemCont_AdSi, Parameters.ItemCont_AdSi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_AdSi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_AdSi, Parameters.Num_AdSi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back reference through which each tear-off reaches the entity's Query.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' The first read registers through TearOff and caches the result. Later reads return that
		''' object until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_AdSi() As AggregateParameter 
			Get
				If _Empresa_AdSi_W Is Nothing Then
					_Empresa_AdSi_W = TearOff.Empresa_AdSi
				End If
				Return _Empresa_AdSi_W
			End Get
		End Property

		Public ReadOnly Property Obra_AdSi() As AggregateParameter 
			Get
				If _Obra_AdSi_W Is Nothing Then
					_Obra_AdSi_W = TearOff.Obra_AdSi
				End If
				Return _Obra_AdSi_W
			End Get
		End Property

		Public ReadOnly Property NumProc_AdSi() As AggregateParameter 
			Get
				If _NumProc_AdSi_W Is Nothing Then
					_NumProc_AdSi_W = TearOff.NumProc_AdSi
				End If
				Return _NumProc_AdSi_W
			End Get
		End Property

		Public ReadOnly Property InsumoProc_AdSi() As AggregateParameter 
			Get
				If _InsumoProc_AdSi_W Is Nothing Then
					_InsumoProc_AdSi_W = TearOff.InsumoProc_AdSi
				End If
				Return _InsumoProc_AdSi_W
			End Get
		End Property

		Public ReadOnly Property Item_AdSi() As AggregateParameter 
			Get
				If _Item_AdSi_W Is Nothing Then
					_Item_AdSi_W = TearOff.Item_AdSi
				End If
				Return _Item_AdSi_W
			End Get
		End Property

		Public ReadOnly Property Prod_AdSi() As AggregateParameter 
			Get
				If _Prod_AdSi_W Is Nothing Then
					_Prod_AdSi_W = TearOff.Prod_AdSi
				End If
				Return _Prod_AdSi_W
			End Get
		End Property

		Public ReadOnly Property Contrato_AdSi() As AggregateParameter 
			Get
				If _Contrato_AdSi_W Is Nothing Then
					_Contrato_AdSi_W = TearOff.Contrato_AdSi
				End If
				Return _Contrato_AdSi_W
			End Get
		End Property

		Public ReadOnly Property Comp_AdSi() As AggregateParameter 
			Get
				If _Comp_AdSi_W Is Nothing Then
					_Comp_AdSi_W = TearOff.Comp_AdSi
				End If
				Return _Comp_AdSi_W
			End Get
		End Property

		Public ReadOnly Property InsumoPL_AdSi() As AggregateParameter 
			Get
				If _InsumoPL_AdSi_W Is Nothing Then
					_InsumoPL_AdSi_W = TearOff.InsumoPL_AdSi
				End If
				Return _InsumoPL_AdSi_W
			End Get
		End Property

		Public ReadOnly Property PLMes_AdSi() As AggregateParameter 
			Get
				If _PLMes_AdSi_W Is Nothing Then
					_PLMes_AdSi_W = TearOff.PLMes_AdSi
				End If
				Return _PLMes_AdSi_W
			End Get
		End Property

		Public ReadOnly Property NumContrato_AdSi() As AggregateParameter 
			Get
				If _NumContrato_AdSi_W Is Nothing Then
					_NumContrato_AdSi_W = TearOff.NumContrato_AdSi
				End If
				Return _NumContrato_AdSi_W
			End Get
		End Property

		Public ReadOnly Property NumAd_AdSi() As AggregateParameter 
			Get
				If _NumAd_AdSi_W Is Nothing Then
					_NumAd_AdSi_W = TearOff.NumAd_AdSi
				End If
				Return _NumAd_AdSi_W
			End Get
		End Property

		Public ReadOnly Property Preco_AdSi() As AggregateParameter 
			Get
				If _Preco_AdSi_W Is Nothing Then
					_Preco_AdSi_W = TearOff.Preco_AdSi
				End If
				Return _Preco_AdSi_W
			End Get
		End Property

		Public ReadOnly Property ItemCont_AdSi() As AggregateParameter 
			Get
				If _ItemCont_AdSi_W Is Nothing Then
					_ItemCont_AdSi_W = TearOff.ItemCont_AdSi
				End If
				Return _ItemCont_AdSi_W
			End Get
		End Property

		Public ReadOnly Property Num_AdSi() As AggregateParameter 
			Get
				If _Num_AdSi_W Is Nothing Then
					_Num_AdSi_W = TearOff.Num_AdSi
				End If
				Return _Num_AdSi_W
			End Get
		End Property


		Private _Empresa_AdSi_W as AggregateParameter = nothing
		Private _Obra_AdSi_W as AggregateParameter = nothing
		Private _NumProc_AdSi_W as AggregateParameter = nothing
		Private _InsumoProc_AdSi_W as AggregateParameter = nothing
		Private _Item_AdSi_W as AggregateParameter = nothing
		Private _Prod_AdSi_W as AggregateParameter = nothing
		Private _Contrato_AdSi_W as AggregateParameter = nothing
		Private _Comp_AdSi_W as AggregateParameter = nothing
		Private _InsumoPL_AdSi_W as AggregateParameter = nothing
		Private _PLMes_AdSi_W as AggregateParameter = nothing
		Private _NumContrato_AdSi_W as AggregateParameter = nothing
		Private _NumAd_AdSi_W as AggregateParameter = nothing
		Private _Preco_AdSi_W as AggregateParameter = nothing
		Private _ItemCont_AdSi_W as AggregateParameter = nothing
		Private _Num_AdSi_W as AggregateParameter = nothing

		''' <summary>
		''' The same two-step reset as WhereClauseReset: clear the cache slots first, then call
		''' FlushAggregateParameters on the Query.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_AdSi_W = nothing
		_Obra_AdSi_W = nothing
		_NumProc_AdSi_W = nothing
		_InsumoProc_AdSi_W = nothing
		_Item_AdSi_W = nothing
		_Prod_AdSi_W = nothing
		_Contrato_AdSi_W = nothing
		_Comp_AdSi_W = nothing
		_InsumoPL_AdSi_W = nothing
		_PLMes_AdSi_W = nothing
		_NumContrato_AdSi_W = nothing
		_NumAd_AdSi_W = nothing
		_Preco_AdSi_W = nothing
		_ItemCont_AdSi_W = nothing
		_Num_AdSi_W = nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity as BusinessEntity
		Private _tearOff as TearOffAggregateParameter
    End Class	
#End Region	

#Region "Join Clause"
	
		''' <summary>
		''' Wraps one JoinParameter taken from the Joins list. Conditions go into that parameter's
		''' JoinConditions dictionary, keyed by column text.
		''' </summary>
		<Runtime.InteropServices.ComVisible(False)> _
		Public Class JoinClause

			''' <summary>
			''' Conditions made through this clause are added to the JoinParameter passed in here.
			''' </summary>
			Public Sub New(ByVal JParameter As JoinParameter)
				Me._joinparameter = JParameter
			End Sub

			''' <summary>
			''' Created on the first read and reused for the life of this JoinClause.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = New TearOffJoinParameter(Me._joinparameter)
					End If

					Return _tearOff
				End Get
			End Property

			#Region "JoinParameter TearOff's"
			
			<Runtime.InteropServices.ComVisible(False)> _
			Public class TearOffJoinParameter

				Public Sub New(ByVal clause As JoinParameter)
					Me._clause = clause
				End Sub
				
		
	Public ReadOnly Property Empresa_AdSi() As JoinCondition
		Get
			Dim where As JoinCondition
			' When the column name is already a key, the existing condition is returned. Reading
			' the property on two JoinClause objects over the same JoinParameter therefore yields
			' one condition, not two.
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_AdSi) Then
				where = Me._clause.JoinConditions(ColumnNames.Empresa_AdSi)
			Else
				' A new condition uses the Equal operand and is tagged with the literal
				' "AdContSi". AddJoinCondition below passes Nothing in that position instead.
				where = New JoinCondition(ColumnNames.Empresa_AdSi,Parameters.Empresa_AdSi, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "AdContSi")
				Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property Obra_AdSi() As JoinCondition
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_AdSi) Then
				where = Me._clause.JoinConditions(ColumnNames.Obra_AdSi)
			Else
				where = New JoinCondition(ColumnNames.Obra_AdSi,Parameters.Obra_AdSi, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "AdContSi")
				Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property NumProc_AdSi() As JoinCondition
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProc_AdSi) Then
				where = Me._clause.JoinConditions(ColumnNames.NumProc_AdSi)
			Else
				where = New JoinCondition(ColumnNames.NumProc_AdSi,Parameters.NumProc_AdSi, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "AdContSi")
				Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property InsumoProc_AdSi() As JoinCondition
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.InsumoProc_AdSi) Then
				where = Me._clause.JoinConditions(ColumnNames.InsumoProc_AdSi)
			Else
				where = New JoinCondition(ColumnNames.InsumoProc_AdSi,Parameters.InsumoProc_AdSi, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "AdContSi")
				Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property Item_AdSi() As JoinCondition
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_AdSi) Then
				where = Me._clause.JoinConditions(ColumnNames.Item_AdSi)
			Else
				where = New JoinCondition(ColumnNames.Item_AdSi,Parameters.Item_AdSi, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "AdContSi")
				Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property Prod_AdSi() As JoinCondition
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.Prod_AdSi) Then
				where = Me._clause.JoinConditions(ColumnNames.Prod_AdSi)
			Else
				where = New JoinCondition(ColumnNames.Prod_AdSi,Parameters.Prod_AdSi, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "AdContSi")
				Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property Contrato_AdSi() As JoinCondition
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_AdSi) Then
				where = Me._clause.JoinConditions(ColumnNames.Contrato_AdSi)
			Else
				where = New JoinCondition(ColumnNames.Contrato_AdSi,Parameters.Contrato_AdSi, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "AdContSi")
				Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property Comp_AdSi() As JoinCondition
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.Comp_AdSi) Then
				where = Me._clause.JoinConditions(ColumnNames.Comp_AdSi)
			Else
				where = New JoinCondition(ColumnNames.Comp_AdSi,Parameters.Comp_AdSi, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "AdContSi")
				Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property InsumoPL_AdSi() As JoinCondition
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.InsumoPL_AdSi) Then
				where = Me._clause.JoinConditions(ColumnNames.InsumoPL_AdSi)
			Else
				where = New JoinCondition(ColumnNames.InsumoPL_AdSi,Parameters.InsumoPL_AdSi, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "AdContSi")
				Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property PLMes_AdSi() As JoinCondition
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.PLMes_AdSi) Then
				where = Me._clause.JoinConditions(ColumnNames.PLMes_AdSi)
			Else
				where = New JoinCondition(ColumnNames.PLMes_AdSi,Parameters.PLMes_AdSi, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "AdContSi")
				Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property NumContrato_AdSi() As JoinCondition
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumContrato_AdSi) Then
				where = Me._clause.JoinConditions(ColumnNames.NumContrato_AdSi)
			Else
				where = New JoinCondition(ColumnNames.NumContrato_AdSi,Parameters.NumContrato_AdSi, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "AdContSi")
				Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property NumAd_AdSi() As JoinCondition
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumAd_AdSi) Then
				where = Me._clause.JoinConditions(ColumnNames.NumAd_AdSi)
			Else
				where = New JoinCondition(ColumnNames.NumAd_AdSi,Parameters.NumAd_AdSi, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "AdContSi")
				Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property Preco_AdSi() As JoinCondition
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.Preco_AdSi) Then
				where = Me._clause.JoinConditions(ColumnNames.Preco_AdSi)
			Else
				where = New JoinCondition(ColumnNames.Preco_AdSi,Parameters.Preco_AdSi, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "AdContSi")
				Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property ItemCont_AdSi() As JoinCondition
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.ItemCont_AdSi) Then
				where = Me._clause.JoinConditions(ColumnNames.ItemCont_AdSi)
			Else
				where = New JoinCondition(ColumnNames.ItemCont_AdSi,Parameters.ItemCont_AdSi, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "AdContSi")
				Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property

	Public ReadOnly Property Num_AdSi() As JoinCondition
		Get
			Dim where As JoinCondition
			If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_AdSi) Then
				where = Me._clause.JoinConditions(ColumnNames.Num_AdSi)
			Else
				where = New JoinCondition(ColumnNames.Num_AdSi,Parameters.Num_AdSi, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "AdContSi")
				Me._clause.AddJoinCondition(where)
			End If
			Return where
		End Get
	End Property


				
				''' <summary>
				''' The JoinParameter whose JoinConditions dictionary the tear-off properties read
				''' and fill.
				''' </summary>
				Private _clause as JoinParameter
			End Class
			#End Region		
			
			''' <summary>
			''' Passes the column name to the JoinParameter as a result column from the joined
			''' table. ClearResultColumn calls the matching clear method on the same JoinParameter.
			''' </summary>
			Public Sub AddResultColumn(ByVal ColumnName As String)
				Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub

			Public Sub ClearResultColumn()
				Me._joinparameter.ClearResultColumnFromJoinedTable()
			End Sub

			''' <summary>
			''' Clears every condition on the underlying join parameter, including ones added
			''' through AddJoinCondition. The cached _J fields are reset to Nothing too.
			''' </summary>
			Protected Sub ClearJoinConditions()
				Me._joinparameter.JoinConditions.Clear()
				Me._Empresa_AdSi_J = Nothing
				Me._Obra_AdSi_J = Nothing
				Me._NumProc_AdSi_J = Nothing
				Me._InsumoProc_AdSi_J = Nothing
				Me._Item_AdSi_J = Nothing
				Me._Prod_AdSi_J = Nothing
				Me._Contrato_AdSi_J = Nothing
				Me._Comp_AdSi_J = Nothing
				Me._InsumoPL_AdSi_J = Nothing
				Me._PLMes_AdSi_J = Nothing
				Me._NumContrato_AdSi_J = Nothing
				Me._NumAd_AdSi_J = Nothing
				Me._Preco_AdSi_J = Nothing
				Me._ItemCont_AdSi_J = Nothing
				Me._Num_AdSi_J = Nothing
			End Sub

			Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
			Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
				Dim join as JoinCondition
				Dim columnName as String 

				If ( FromJoinClause Is Nothing) Then
					columnName = ColumnParameter.Name.Replace("@", "")
				Else 
					columnName = "[" +  FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@", "") + "]"
				End If

				If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
					join =  Me._joinparameter.JoinConditions(columnName)
				Else
					' Unlike the tear-off conditions, this one gets Nothing as its last argument
					' instead of the table name.
					join = New JoinCondition(columnName, ColumnParameter, String.Empty, Operand, False, Nothing, Nothing)
					Me._joinparameter.AddJoinCondition(join)
				End If
		
				Return join
			End Function 

		''' <summary>
		''' Caches the tear-off result per JoinClause. JoinsProxy makes a new JoinClause on each
		''' lookup, so this cache lasts only as long as the caller keeps that object. The dictionary
		''' check in the tear-off keeps the condition single across lookups.
		''' </summary>
		Public ReadOnly Property Empresa_AdSi() As JoinCondition
			Get
				If _Empresa_AdSi_J Is Nothing Then
					_Empresa_AdSi_J = TearOff.Empresa_AdSi
				End If
				Return _Empresa_AdSi_J
			End Get
		End Property

		Public ReadOnly Property Obra_AdSi() As JoinCondition
			Get
				If _Obra_AdSi_J Is Nothing Then
					_Obra_AdSi_J = TearOff.Obra_AdSi
				End If
				Return _Obra_AdSi_J
			End Get
		End Property

		Public ReadOnly Property NumProc_AdSi() As JoinCondition
			Get
				If _NumProc_AdSi_J Is Nothing Then
					_NumProc_AdSi_J = TearOff.NumProc_AdSi
				End If
				Return _NumProc_AdSi_J
			End Get
		End Property

		Public ReadOnly Property InsumoProc_AdSi() As JoinCondition
			Get
				If _InsumoProc_AdSi_J Is Nothing Then
					_InsumoProc_AdSi_J = TearOff.InsumoProc_AdSi
				End If
				Return _InsumoProc_AdSi_J
			End Get
		End Property

		Public ReadOnly Property Item_AdSi() As JoinCondition
			Get
				If _Item_AdSi_J Is Nothing Then
					_Item_AdSi_J = TearOff.Item_AdSi
				End If
				Return _Item_AdSi_J
			End Get
		End Property

		Public ReadOnly Property Prod_AdSi() As JoinCondition
			Get
				If _Prod_AdSi_J Is Nothing Then
					_Prod_AdSi_J = TearOff.Prod_AdSi
				End If
				Return _Prod_AdSi_J
			End Get
		End Property

		Public ReadOnly Property Contrato_AdSi() As JoinCondition
			Get
				If _Contrato_AdSi_J Is Nothing Then
					_Contrato_AdSi_J = TearOff.Contrato_AdSi
				End If
				Return _Contrato_AdSi_J
			End Get
		End Property

		Public ReadOnly Property Comp_AdSi() As JoinCondition
			Get
				If _Comp_AdSi_J Is Nothing Then
					_Comp_AdSi_J = TearOff.Comp_AdSi
				End If
				Return _Comp_AdSi_J
			End Get
		End Property

		Public ReadOnly Property InsumoPL_AdSi() As JoinCondition
			Get
				If _InsumoPL_AdSi_J Is Nothing Then
					_InsumoPL_AdSi_J = TearOff.InsumoPL_AdSi
				End If
				Return _InsumoPL_AdSi_J
			End Get
		End Property

		Public ReadOnly Property PLMes_AdSi() As JoinCondition
			Get
				If _PLMes_AdSi_J Is Nothing Then
					_PLMes_AdSi_J = TearOff.PLMes_AdSi
				End If
				Return _PLMes_AdSi_J
			End Get
		End Property

		Public ReadOnly Property NumContrato_AdSi() As JoinCondition
			Get
				If _NumContrato_AdSi_J Is Nothing Then
					_NumContrato_AdSi_J = TearOff.NumContrato_AdSi
				End If
				Return _NumContrato_AdSi_J
			End Get
		End Property

		Public ReadOnly Property NumAd_AdSi() As JoinCondition
			Get
				If _NumAd_AdSi_J Is Nothing Then
					_NumAd_AdSi_J = TearOff.NumAd_AdSi
				End If
				Return _NumAd_AdSi_J
			End Get
		End Property

		Public ReadOnly Property Preco_AdSi() As JoinCondition
			Get
				If _Preco_AdSi_J Is Nothing Then
					_Preco_AdSi_J = TearOff.Preco_AdSi
				End If
				Return _Preco_AdSi_J
			End Get
		End Property

		Public ReadOnly Property ItemCont_AdSi() As JoinCondition
			Get
				If _ItemCont_AdSi_J Is Nothing Then
					_ItemCont_AdSi_J = TearOff.ItemCont_AdSi
				End If
				Return _ItemCont_AdSi_J
			End Get
		End Property

		Public ReadOnly Property Num_AdSi() As JoinCondition
			Get
				If _Num_AdSi_J Is Nothing Then
					_Num_AdSi_J = TearOff.Num_AdSi
				End If
				Return _Num_AdSi_J
			End Get
		End Property
			
		''' <summary>
		''' Cache slots that ClearJoinConditions sets back to Nothing.
		''' </summary>
		Private _Empresa_AdSi_J as JoinCondition = nothing
		Private _Obra_AdSi_J as JoinCondition = nothing
		Private _NumProc_AdSi_J as JoinCondition = nothing
		Private _InsumoProc_AdSi_J as JoinCondition = nothing
		Private _Item_AdSi_J as JoinCondition = nothing
		Private _Prod_AdSi_J as JoinCondition = nothing
		Private _Contrato_AdSi_J as JoinCondition = nothing
		Private _Comp_AdSi_J as JoinCondition = nothing
		Private _InsumoPL_AdSi_J as JoinCondition = nothing
		Private _PLMes_AdSi_J as JoinCondition = nothing
		Private _NumContrato_AdSi_J as JoinCondition = nothing
		Private _NumAd_AdSi_J as JoinCondition = nothing
		Private _Preco_AdSi_J as JoinCondition = nothing
		Private _ItemCont_AdSi_J as JoinCondition = nothing
		Private _Num_AdSi_J as JoinCondition = nothing

		Private _joinparameter as JoinParameter
		Private _tearOff as TearOffJoinParameter
    End Class	

	''' <summary>
	''' Indexer over the base ListJoinsParameter. Shadows hides the base Item, and the found
	''' JoinParameter is wrapped in a JoinClause.
	''' </summary>
	<Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				Dim join As JoinClause
				' An alias that is not in the list gives Nothing, so callers must check the result
				' before reading conditions. A found alias gives a new JoinClause on every lookup.
				If MyBase.Contains(JoinedAlias) Then
					join = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					join = Nothing
				End If
				Return join
			End Get
		End Property
	End Class
		
#End Region	

#Region "Property Methods"
	''' <summary>
	''' Creates the proxy once and hands it to Query.SetJoins in the same step, so the Query and
	''' this property refer to the same list from then on.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If  _joins is nothing Then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			return _joins
		End Get
	End Property
	
#End Region	

#Region "Custom Insert, Update, Delete"
	#Region "Valida e Insert,Update,Delete"

	''' <summary>
	''' Runs the not-null checks. The Try only rethrows, so the exception from ValidaDadosNotNull
	''' reaches the caller unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objAdContSiInfo As AdContSiInfo)

		Try
			ValidaDadosNotNull(objAdContSiInfo)
		Catch ex As System.Exception
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal Num_AdSi As Integer)



	End Sub

	''' <summary>
	''' Collects the names of every missing required column before throwing, so one exception
	''' reports all of them. For example, with Obra_AdSi and Comp_AdSi missing the list is
	''' "Obra_AdSi,Comp_AdSi,", trailing comma included. The numeric columns are not checked here.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objAdContSiInfo As AdContSiInfo)

		Dim sColunas As String = "" 

		Try

			If objAdContSiInfo.Obra_AdSi is nothing Then 
					sColunas += "Obra_AdSi,"
			End If

			If objAdContSiInfo.InsumoProc_AdSi is nothing Then 
					sColunas += "InsumoProc_AdSi,"
			End If
					
			If objAdContSiInfo.Item_AdSi is nothing Then 
					sColunas += "Item_AdSi,"
			End If

			If objAdContSiInfo.Comp_AdSi is nothing Then 
					sColunas += "Comp_AdSi,"
			End If
					
			If objAdContSiInfo.InsumoPL_AdSi is nothing Then 
					sColunas += "InsumoPL_AdSi,"
			End If
					
			' The date column is tested against a fixed date literal rather than against Nothing.
			' A value equal to that literal is reported as missing.
			If objAdContSiInfo.PLMes_AdSi = "#12:00:00 AM#" Then 
					sColunas += "PLMes_AdSi,"
			End If
		
			If sColunas  <> "" Then 		
				' Thrown only when at least one name was added. The first argument is an empty
				' string and the column list is the second.
				Throw New ExceptionValoresInvalidos("", sColunas )
			End If

		Catch ex As System.Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Chooses the target row, then copies every column except Num_AdSi from the info object into
	''' it. The key keeps whatever value the row already has.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objAdContSiInfo As AdContSiInfo)

		Try
			ValidaDados(objAdContSiInfo)
			
			' With rows loaded, FindByPrimaryKey looks for the info object's key. A found row is
			' overwritten in place, and only EOF leads to a new row. With no rows there is nothing
			' to search, so a row is always added.
			If Not me.RowCount = 0 Then
			 
                Me.FindByPrimaryKey(objAdContSiInfo)

				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			Me.Empresa_AdSi = objAdContSiInfo.Empresa_AdSi 

			Me.Obra_AdSi = objAdContSiInfo.Obra_AdSi 

			Me.NumProc_AdSi = objAdContSiInfo.NumProc_AdSi 

			Me.InsumoProc_AdSi = objAdContSiInfo.InsumoProc_AdSi 

			Me.Item_AdSi = objAdContSiInfo.Item_AdSi 

			Me.Prod_AdSi = objAdContSiInfo.Prod_AdSi 

			Me.Contrato_AdSi = objAdContSiInfo.Contrato_AdSi 

			Me.Comp_AdSi = objAdContSiInfo.Comp_AdSi 

			Me.InsumoPL_AdSi = objAdContSiInfo.InsumoPL_AdSi 

			' Copied as a plain value. ValidaDados has already rejected the literal date that it
			' treats as missing.
			Me.PLMes_AdSi = objAdContSiInfo.PLMes_AdSi 

			Me.NumContrato_AdSi = objAdContSiInfo.NumContrato_AdSi 

			Me.NumAd_AdSi = objAdContSiInfo.NumAd_AdSi 

			' Preco_AdSi and ItemCont_AdSi are the only columns whose null state is carried over;
			' the others are copied as values.
			If objAdContSiInfo.IsColumnNull(objAdContSiInfo.ColumnNames().Preco_AdSi) Then
				Me.SetColumnNull(objAdContSiInfo.ColumnNames().Preco_AdSi)
			Else
				Me.Preco_AdSi = objAdContSiInfo.Preco_AdSi
			End If


			If objAdContSiInfo.IsColumnNull(objAdContSiInfo.ColumnNames().ItemCont_AdSi) Then
				Me.SetColumnNull(objAdContSiInfo.ColumnNames().ItemCont_AdSi)
			Else
				Me.ItemCont_AdSi = objAdContSiInfo.ItemCont_AdSi
			End If


		Catch ex As System.Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Validates, passes the info object to the base Insert, and returns the Num_AdSi the object
	''' holds once that call returns.
	''' </summary>
	Public Function Insert(ByVal objAdContSiInfo As AdContSiInfo) As Integer

		Try
		
			ValidaDados(objAdContSiInfo)
			
			MyBase.Insert(objAdContSiInfo)

			Return objAdContSiInfo.Num_AdSi

		Catch ex As System.Exception

			Throw

		End Try

	End Function 

	''' <summary>
	''' Runs the same validation as Insert before the base Alter, and returns no value.
	''' </summary>
	Public Sub Alter(ByVal objAdContSiInfo As AdContSiInfo)

		Try

			ValidaDados(objAdContSiInfo)

			MyBase.Alter(objAdContSiInfo)

		Catch ex As System.Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Builds an info object that carries only the key and hands it to the overload below, which
	''' does the work.
	''' </summary>
	Public Sub Delete(ByVal Num_AdSi As Integer)
	
		Try

			ValidaDELETE(Num_AdSi)

			Dim obj as New AdContSiInfo()
            obj.Num_AdSi = Num_AdSi
			Delete(obj)

		Catch ex As System.Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Deletes through the base class first, then removes the same row from the loaded set so the
	''' cursor no longer shows it.
	''' </summary>
	Public Sub Delete(ByVal objAdContSiInfo As AdContSiInfo)
	
		Dim obj as New AdContSi

		Try

			ValidaDELETE(objAdContSiInfo.Num_AdSi)

			MyBase.Delete(objAdContSiInfo)

			' Runs only when rows are loaded; with none there is no local row to remove.
			If Me.RowCount <> 0 Then
				' Saved before the lookup, because FindByPrimaryKey changes where the view stands.
				' RestaurarPosicaoFiltro afterwards puts back the saved position and filter.
				Me.ArmazenarPosicaoEFiltro()

                Dim objInfoTemp As AdContSiInfo = New AdContSiInfo()
                objInfoTemp.Num_AdSi = objAdContSiInfo.Num_AdSi
                ' The search object carries only the key.
                Me.FindByPrimaryKey(objInfoTemp)

				If Not Me.DefaultView.EOF Then 
					' Deletes the current row from the view and accepts that change for this row
					' alone, leaving other pending changes as they are.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				
				' Runs whether or not the row was found, so the saved position and filter are put
				' back after every lookup.
				Me.RestaurarPosicaoFiltro()
			End If


		Catch ex As System.Exception

			Throw

		End Try

	End Sub

#End Region

#Region "Pega a informação do Banco com o DataReader"
	
	''' <summary>
	''' Copies the current row into a new info object. A view with no current row, at BOF or EOF,
	''' returns the object with its default values.
	''' </summary>
	Public Function GetInfoData() As AdContSiInfo

		Dim objAdContSiInfo As New AdContSiInfo()

		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then 

			objAdContSiInfo.Empresa_AdSi = Me.Empresa_AdSi 
			objAdContSiInfo.Obra_AdSi = Me.Obra_AdSi 
			objAdContSiInfo.NumProc_AdSi = Me.NumProc_AdSi 
			objAdContSiInfo.InsumoProc_AdSi = Me.InsumoProc_AdSi 
			objAdContSiInfo.Item_AdSi = Me.Item_AdSi 
			objAdContSiInfo.Prod_AdSi = Me.Prod_AdSi 
			objAdContSiInfo.Contrato_AdSi = Me.Contrato_AdSi 
			objAdContSiInfo.Comp_AdSi = Me.Comp_AdSi 
			objAdContSiInfo.InsumoPL_AdSi = Me.InsumoPL_AdSi 
			objAdContSiInfo.PLMes_AdSi = Me.PLMes_AdSi 
			objAdContSiInfo.NumContrato_AdSi = Me.NumContrato_AdSi 
			objAdContSiInfo.NumAd_AdSi = Me.NumAd_AdSi 
			' A null Preco_AdSi or ItemCont_AdSi is skipped, so the info object keeps its own
			' default for that column. These literal names are the same texts as the ColumnNames
			' constants.
			If Not Me.IsColumnNull("Preco_AdSi") Then
				objAdContSiInfo.Preco_AdSi = Me.Preco_AdSi
			End If

			If Not Me.IsColumnNull("ItemCont_AdSi") Then
				objAdContSiInfo.ItemCont_AdSi = Me.ItemCont_AdSi
			End If

			objAdContSiInfo.Num_AdSi = Me.Num_AdSi 
		End If

		Return objAdContSiInfo


	End Function

#End Region	

#End Region

End Class
