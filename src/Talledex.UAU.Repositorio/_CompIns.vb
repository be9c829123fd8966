' Maps the rows of the CompIns table onto an entity built on SqlClientEntity, and builds the SQL
' text this entity sends for loading by an eight-column key, inserting, updating and deleting.
' Typed properties read and write the current loaded row through the base class, and each one
' passes a MyFields slot and a ColumnNames constant to GetField. AddNew, Insert, Alter and Delete
' take a CompInsInfo, validate it, and then hand it to the base class. The nested WhereClause,
' AggregateClause and JoinClause register conditions on the base Query object, and Parameters
' builds new parameters whose names, without "@", also serve as column names. AddNew and Delete
' use RowCount and FindByPrimaryKey, so what they do depends on whether rows were loaded first.
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports System.Text


Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
''' <summary>
''' Abstract entity for CompIns. It keeps no row data of its own, and every typed property reads or
''' writes the base class's current row. Its private state is the MyFields holder and the lazily
''' built where, aggregate, joins and COM column-name objects declared at the end of the class.
''' </summary>
Public MustInherit Class _CompIns
	Inherits SqlClientEntity
	Public Sub New() 
		' Every SQL string built here and every where or join registration reads Me.QuerySource,
		' so this value is the table name for the whole entity.
		Me.QuerySource = "CompIns"
	End Sub
	''' <summary>
	''' Only forwards to the base class. The overload taking a CompInsInfo further down holds the
	''' lookup and field copying.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	''' <summary>
	''' Loads every row of the table with a plain text command and no parameters. The result is the
	''' Boolean returned by LoadFromSql.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parameters As ListDictionary = Nothing
		' Unlike the key load and the insert or delete commands, this statement does not put the
		' table name in brackets.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
	End Function
	''' <summary>
	''' The eight arguments are the key columns in the same alphabetical order as
	''' GetPrimaryKeyFields and GetDeleteCommand. Each one is stored in the dictionary against a new
	''' Parameter from the Parameters class.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Comp_cins As String, ByVal Contrato_cins As Integer, ByVal Empresa_cins As Int16, ByVal Ins_cins As String, ByVal Item_cins As String, ByVal Mes_cins As DateTime, ByVal Obra_cins As String, ByVal Prod_cins As Integer) As Boolean
		Dim parameters As ListDictionary = New ListDictionary()
		Dim w As String = ""
		parameters.Add(_CompIns.Parameters.Comp_cins, Comp_cins)
		parameters.Add(_CompIns.Parameters.Contrato_cins, Contrato_cins)
		parameters.Add(_CompIns.Parameters.Empresa_cins, Empresa_cins)
		parameters.Add(_CompIns.Parameters.Ins_cins, Ins_cins)
		parameters.Add(_CompIns.Parameters.Item_cins, Item_cins)
		parameters.Add(_CompIns.Parameters.Mes_cins, Mes_cins)
		parameters.Add(_CompIns.Parameters.Obra_cins, Obra_cins)
		parameters.Add(_CompIns.Parameters.Prod_cins, Prod_cins)
		' The declaration text comes from the same dictionary that LoadFromSql receives, so the
		' declared parameters and the supplied values cover the same eight keys.
		Dim Sql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' When this line runs, w is still empty, so the statement ends with "WHERE ". The key
		' condition is added by the return statement below.
		Sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + w
		' The base class builds the key condition text, which presumably rests on the names that
		' GetPrimaryKeyFields returns. It is appended after the SELECT, so the full text is the
		' declarations, then the SELECT, then the key condition.
		w = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(Sql + w, parameters, CommandTypeEnum.adCmdText)
	End Function
	''' <summary>
	''' Lazily creates one CompInsColumnNames and caches it in iw, so repeated calls return the same
	''' instance.
	''' </summary>
	Public Function ColumnNamesCOM() As CompInsColumnNames
		If (iw Is Nothing) Then
			iw =  New CompInsColumnNames()
		End If
		Return iw  
	End Function
	''' <summary>
	''' First of the eight key columns. Its SmallInt parameter matches the Int16 type, and because
	''' it is a value type, ValidaDadosNotNull never checks it.
	''' </summary>
	Public Overridable Property Empresa_cins() As Int16
		Get
			' Every typed getter follows this pattern: it passes the matching MyFields slot and
			' the column name constant to GetField, then converts the result with a type-specific
			' base helper, here GetShort.
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_cins, ColumnNames.Empresa_cins))
		End Get
		Set
			' Setters mirror the getter, writing the converted value into the same field of the
			' current row.
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_cins, ColumnNames.Empresa_cins), value)
		End Set
	End Property
	''' <summary>
	''' Key column sent as VarChar with size 5. An info whose Obra_cins is Nothing is rejected by
	''' ValidaDadosNotNull before AddNew, Insert or Alter does any work.
	''' </summary>
	Public Overridable Property Obra_cins() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_cins, ColumnNames.Obra_cins))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Obra_cins, ColumnNames.Obra_cins), value)
		End Set
	End Property
	''' <summary>
	''' Key column with the widest text parameter, VarChar 50. It is also required to be non-Nothing
	''' by ValidaDadosNotNull.
	''' </summary>
	Public Overridable Property Item_cins() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Item_cins, ColumnNames.Item_cins))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Item_cins, ColumnNames.Item_cins), value)
		End Set
	End Property
	''' <summary>
	''' Key column of type DateTime. ValidaDadosNotNull does not test it for Nothing. Instead it
	''' treats a value equal to its compared literal as missing.
	''' </summary>
	Public Overridable Property Mes_cins() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Mes_cins, ColumnNames.Mes_cins))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(Me.fields.Mes_cins, ColumnNames.Mes_cins), value)
		End Set
	End Property
	''' <summary>
	''' Key column sent as VarChar 10 and required by ValidaDadosNotNull.
	''' </summary>
	Public Overridable Property Comp_cins() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Comp_cins, ColumnNames.Comp_cins))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Comp_cins, ColumnNames.Comp_cins), value)
		End Set
	End Property
	''' <summary>
	''' Integer key column. It is copied into and out of CompInsInfo without any null test in AddNew
	''' and GetInfoData.
	''' </summary>
	Public Overridable Property Prod_cins() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Prod_cins, ColumnNames.Prod_cins))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.Prod_cins, ColumnNames.Prod_cins), value)
		End Set
	End Property
	''' <summary>
	''' Integer key column, handled the same way as Prod_cins in the copy and validation code.
	''' </summary>
	Public Overridable Property Contrato_cins() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Contrato_cins, ColumnNames.Contrato_cins))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.Contrato_cins, ColumnNames.Contrato_cins), value)
		End Set
	End Property
	''' <summary>
	''' Last of the key columns in alphabetical order. It is sent as VarChar 10 and required by
	''' ValidaDadosNotNull.
	''' </summary>
	Public Overridable Property Ins_cins() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Ins_cins, ColumnNames.Ins_cins))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Ins_cins, ColumnNames.Ins_cins), value)
		End Set
	End Property
	''' <summary>
	''' First of the ten non-key columns. AddNew and GetInfoData copy these only after a null test,
	''' so a null on one side stays null on the other.
	''' </summary>
	Public Overridable Property Coef_cins() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.Coef_cins, ColumnNames.Coef_cins))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.Coef_cins, ColumnNames.Coef_cins), value)
		End Set
	End Property
	''' <summary>
	''' Double column whose parameter carries the same 27 and 15 arguments as Coef_cins.
	''' </summary>
	Public Overridable Property CoefOri_cins() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.CoefOri_cins, ColumnNames.CoefOri_cins))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.CoefOri_cins, ColumnNames.CoefOri_cins), value)
		End Set
	End Property
	''' <summary>
	''' Double column, one of the five passed with 27 and 15 in Parameters.
	''' </summary>
	Public Overridable Property Preco_cins() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.Preco_cins, ColumnNames.Preco_cins))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.Preco_cins, ColumnNames.Preco_cins), value)
		End Set
	End Property
	''' <summary>
	''' Byte column backed by a TinyInt parameter, so it holds values from 0 to 255.
	''' </summary>
	Public Overridable Property Anexos_Cins() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_Cins, ColumnNames.Anexos_Cins))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_Cins, ColumnNames.Anexos_Cins), value)
		End Set
	End Property
	''' <summary>
	''' Non-key Int16 column, separate from the key column Empresa_cins even though both use a
	''' SmallInt parameter.
	''' </summary>
	Public Overridable Property EmpresaI_Cins() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaI_Cins, ColumnNames.EmpresaI_Cins))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaI_Cins, ColumnNames.EmpresaI_Cins), value)
		End Set
	End Property
	''' <summary>
	''' Double column, passed with 27 and 15 like the coefficient and price columns.
	''' </summary>
	Public Overridable Property PrecoSaldo_Cins() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.PrecoSaldo_Cins, ColumnNames.PrecoSaldo_Cins))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.PrecoSaldo_Cins, ColumnNames.PrecoSaldo_Cins), value)
		End Set
	End Property
	Public Overridable Property PrecoRealizado_Cins() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.PrecoRealizado_Cins, ColumnNames.PrecoRealizado_Cins))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.PrecoRealizado_Cins, ColumnNames.PrecoRealizado_Cins), value)
		End Set
	End Property
	''' <summary>
	''' The three Valor columns pass 18 and 6 to CriaADODBAParameter, where the five other Double
	''' columns pass 27 and 15.
	''' </summary>
	Public Overridable Property ValorComp_cins() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorComp_cins, ColumnNames.ValorComp_cins))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValorComp_cins, ColumnNames.ValorComp_cins), value)
		End Set
	End Property
	Public Overridable Property ValorAjuste_Cins() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorAjuste_Cins, ColumnNames.ValorAjuste_Cins))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValorAjuste_Cins, ColumnNames.ValorAjuste_Cins), value)
		End Set
	End Property
	Public Overridable Property ValorEstorno_Cins() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorEstorno_Cins, ColumnNames.ValorEstorno_Cins))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValorEstorno_Cins, ColumnNames.ValorEstorno_Cins), value)
		End Set
	End Property
	''' <summary>
	''' The s_ properties map an empty string to a database null in both directions. Reading a null
	''' column returns String.Empty, and assigning String.Empty nulls it. In Visual Basic,
	''' String.Empty = Nothing is True, so assigning Nothing also nulls the column.
	''' </summary>
	Public Overridable Property s_Empresa_cins() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_cins) Then
				Return String.Empty
			End If
			' Only non-null values reach the conversion helper, so it never sees a null field.
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_cins, ColumnNames.Empresa_cins))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_cins)
			Else
				' The text is parsed by SetShortAsString and written through the typed
				' Empresa_cins property, so the string path and the typed path share one write.
				Me.Empresa_cins = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Obra_cins() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Obra_cins) Then
				Return String.Empty
			End If
			' For text columns the round trip goes through GetStringAsString and
			' SetStringAsString, so an empty Obra_cins can only be stored as null through this
			' property.
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_cins, ColumnNames.Obra_cins))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Obra_cins)
			Else
				Me.Obra_cins = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Item_cins() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Item_cins) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Item_cins, ColumnNames.Item_cins))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Item_cins)
			Else
				Me.Item_cins = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Mes_cins() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Mes_cins) Then
				Return String.Empty
			End If
			' The date reaches the caller as text from GetDateTimeAsString, and any non-empty text
			' assigned here is parsed back by SetDateTimeAsString before it is stored.
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Mes_cins, ColumnNames.Mes_cins))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Mes_cins)
			Else
				Me.Mes_cins = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Comp_cins() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Comp_cins) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Comp_cins, ColumnNames.Comp_cins))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Comp_cins)
			Else
				Me.Comp_cins = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' For example, assigning "42" stores 42 through Prod_cins, while assigning "" calls
	''' SetColumnNull instead of parsing.
	''' </summary>
	Public Overridable Property s_Prod_cins() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Prod_cins) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Prod_cins, ColumnNames.Prod_cins))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Prod_cins)
			Else
				Me.Prod_cins = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Contrato_cins() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Contrato_cins) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Contrato_cins, ColumnNames.Contrato_cins))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Contrato_cins)
			Else
				Me.Contrato_cins = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Ins_cins() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Ins_cins) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Ins_cins, ColumnNames.Ins_cins))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Ins_cins)
			Else
				Me.Ins_cins = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Coef_cins() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Coef_cins) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Coef_cins, ColumnNames.Coef_cins))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Coef_cins)
			Else
				Me.Coef_cins = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_CoefOri_cins() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CoefOri_cins) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.CoefOri_cins, ColumnNames.CoefOri_cins))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CoefOri_cins)
			Else
				Me.CoefOri_cins = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Preco_cins() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Preco_cins) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Preco_cins, ColumnNames.Preco_cins))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Preco_cins)
			Else
				Me.Preco_cins = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Anexos_Cins() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Anexos_Cins) Then
				Return String.Empty
			End If
			' An Anexos_Cins of 7 reads back as its text form through GetByteAsString, and text
			' assigned here must parse as a Byte in SetByteAsString.
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_Cins, ColumnNames.Anexos_Cins))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Anexos_Cins)
			Else
				Me.Anexos_Cins = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_EmpresaI_Cins() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.EmpresaI_Cins) Then
				Return String.Empty
			End If
			' Same empty-means-null rule as s_Empresa_cins, applied to the non-key EmpresaI_Cins
			' column.
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaI_Cins, ColumnNames.EmpresaI_Cins))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.EmpresaI_Cins)
			Else
				Me.EmpresaI_Cins = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_PrecoSaldo_Cins() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.PrecoSaldo_Cins) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PrecoSaldo_Cins, ColumnNames.PrecoSaldo_Cins))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.PrecoSaldo_Cins)
			Else
				Me.PrecoSaldo_Cins = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_PrecoRealizado_Cins() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.PrecoRealizado_Cins) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PrecoRealizado_Cins, ColumnNames.PrecoRealizado_Cins))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.PrecoRealizado_Cins)
			Else
				Me.PrecoRealizado_Cins = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_ValorComp_cins() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValorComp_cins) Then
				Return String.Empty
			End If
			' Valor columns follow the Double round trip through GetDoubleAsString and
			' SetDoubleAsString, with "" mapping to null.
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValorComp_cins, ColumnNames.ValorComp_cins))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ValorComp_cins)
			Else
				Me.ValorComp_cins = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_ValorAjuste_Cins() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValorAjuste_Cins) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValorAjuste_Cins, ColumnNames.ValorAjuste_Cins))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ValorAjuste_Cins)
			Else
				Me.ValorAjuste_Cins = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_ValorEstorno_Cins() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValorEstorno_Cins) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValorEstorno_Cins, ColumnNames.ValorEstorno_Cins))
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ValorEstorno_Cins)
			Else
				Me.ValorEstorno_Cins = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Built on first use and reused for the life of the entity. The conditions themselves are
	''' stored on MyBase.Query, not in the clause object.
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
	''' Lazily created like Where. Aggregate parameters are registered on the same base Query
	''' object.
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
	''' Builds a parameterised INSERT whose column list and placeholders both come from the
	''' parameters that CreateParameters appends. Column names are the parameter names with "@"
	''' removed, so each name in Parameters must match its column.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = new CommandClass()
		Dim Campos As  New StringBuilder()
		Dim Values As  New StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)
		' One loop writes both lists, so the Nth bracketed column always lines up with the Nth
		' "?", and values bind in the order of cmd.Parameters.
		For Each objParameter As Parameter In cmd.Parameters
			Campos.Append("[")
			Campos.Append(objParameter.Name.Replace("@", ""))
			Campos.Append("],")
			Values.Append("?,")
		Next
		' Both ToString calls drop the final character, which is the trailing comma. With the 18
		' appended parameters, the result is "INSERT INTO [CompIns]
		' ([Empresa_cins],...,[ValorEstorno_Cins]) VALUES (?,...,?)" with 18 placeholders.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  "  , Me.QuerySource ,Campos.ToString(0, Campos.Length - 1) ,Values.ToString(0, Values.Length - 1))
		Return cmd
	End Function

	''' <summary>
	''' Appends all 18 parameters, then lets the base class build the UPDATE text from that
	''' collection. The base text therefore sees the same parameter order as the insert.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function
	''' <summary>
	''' The delete command carries only the eight key parameters, declared first and then used by
	''' the key condition from the base class.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim deleteStoredProcedure As New StringBuilder()
		Dim cmd As Command = New CommandClass()
  
		cmd.CommandType = CommandTypeEnum.adCmdText
		 
		' Appended in alphabetical key order, matching GetPrimaryKeyFields and LoadByPrimaryKey
		' rather than the column order of CreateParameters.
		cmd.Parameters.Append(_CompIns.Parameters.Comp_cins)
		cmd.Parameters.Append(_CompIns.Parameters.Contrato_cins)
		cmd.Parameters.Append(_CompIns.Parameters.Empresa_cins)
		cmd.Parameters.Append(_CompIns.Parameters.Ins_cins)
		cmd.Parameters.Append(_CompIns.Parameters.Item_cins)
		cmd.Parameters.Append(_CompIns.Parameters.Mes_cins)
		cmd.Parameters.Append(_CompIns.Parameters.Obra_cins)
		cmd.Parameters.Append(_CompIns.Parameters.Prod_cins)
		' CommandText starts as the declaration text built from the parameters already on the
		' command, so the key parameters must be appended before this call.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The DELETE is appended after the declarations, and its WHERE text comes from
		' GetWherePrimaryKey, as in LoadByPrimaryKey.
		cmd.CommandText = cmd.CommandText + "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey() 
		Return cmd
	End Function


	''' <summary>
	''' Appends all 18 column parameters, with the eight key columns first and the ten non-key
	''' columns after. Insert and update commands bind values in this order.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command) 
		cmd.Parameters.Append(_CompIns.Parameters.Empresa_cins)
		cmd.Parameters.Append(_CompIns.Parameters.Obra_cins)
		cmd.Parameters.Append(_CompIns.Parameters.Item_cins)
		cmd.Parameters.Append(_CompIns.Parameters.Mes_cins)
		cmd.Parameters.Append(_CompIns.Parameters.Comp_cins)
		cmd.Parameters.Append(_CompIns.Parameters.Prod_cins)
		cmd.Parameters.Append(_CompIns.Parameters.Contrato_cins)
		cmd.Parameters.Append(_CompIns.Parameters.Ins_cins)
		cmd.Parameters.Append(_CompIns.Parameters.Coef_cins)
		cmd.Parameters.Append(_CompIns.Parameters.CoefOri_cins)
		cmd.Parameters.Append(_CompIns.Parameters.Preco_cins)
		cmd.Parameters.Append(_CompIns.Parameters.Anexos_Cins)
		cmd.Parameters.Append(_CompIns.Parameters.EmpresaI_Cins)
		cmd.Parameters.Append(_CompIns.Parameters.PrecoSaldo_Cins)
		cmd.Parameters.Append(_CompIns.Parameters.PrecoRealizado_Cins)
		cmd.Parameters.Append(_CompIns.Parameters.ValorComp_cins)
		cmd.Parameters.Append(_CompIns.Parameters.ValorAjuste_Cins)
		cmd.Parameters.Append(_CompIns.Parameters.ValorEstorno_Cins)
	End Sub

	''' <summary>
	''' Returns the eight key column names. Their order matches the key arguments of
	''' LoadByPrimaryKey and Delete and the parameters of GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String() 
		return New String(){ "Comp_cins", "Contrato_cins", "Empresa_cins", "Ins_cins", "Item_cins", "Mes_cins", "Obra_cins", "Prod_cins"}
	End Function
	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so the
	''' cost grows with Index. An Index of 0 or less stops on the first row. An Index of
	''' RowCount or more steps RowCount - 1 times, which reaches the last row. With 5 rows,
	''' Index 2 makes 2 steps and lands on the third row, while Index 9 makes 4 steps.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' With no rows loaded, any Index of 0 or more takes this branch. The loop from 0 to -2
		' then runs no times, so the call only rewinds.
		If Index >= MyBase.RowCount Then
			Rewind()
			For Counter As Integer = 0 To MyBase.RowCount - 2
				MoveNext()
			Next
			Return
		End If			
		' With no rows loaded, a negative Index also ends here, so on an empty set every Index
		' only rewinds.
		If Index <= 0 Then
			Rewind()
			Return
		End If
		Rewind()
		' Index steps from the first row. For example, Index 1 makes one MoveNext and lands on the
		' second row.
		For Counter As Integer = 0 To  Index - 1
			MoveNext()
		Next
	End Sub
	''' <summary>
	''' On first use this creates the proxy and passes it to MyBase.Query.SetJoins once. Later calls
	''' return the same proxy, so joins added through it stay attached to the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
	Get
		If _joins Is Nothing Then
			_joins = new JoinsProxy()
			MyBase.Query.SetJoins(_joins) 
		End If
		Return _joins
   	End Get
	End Property
	''' <summary>
	''' Runs the not-null checks and rethrows any exception with a bare Throw, which keeps the
	''' original exception and stack trace for the caller.
	''' </summary>
	Private Sub ValidaDados(ByVal objCompInsInfo as CompInsInfo)
		Try
			ValidaDadosNotNull(objCompInsInfo)
		Catch ex as Exception
			Throw
		End Try
	End Sub
	Private Sub ValidaDELETE(ByVal Comp_cins as String,ByVal Contrato_cins as Integer,ByVal Empresa_cins as Int16,ByVal Ins_cins as String,ByVal Item_cins as String,ByVal Mes_cins as DateTime,ByVal Obra_cins as String,ByVal Prod_cins as Integer)
		Try
		Catch ex as Exception
			Throw
		End Try
	End Sub
	''' <summary>
	''' Collects the name of every missing required column before throwing, so one exception lists
	''' all failures. For example, an info with Obra_cins and Ins_cins both Nothing produces
	''' "Obra_cins,Ins_cins,", trailing comma included.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objCompInsInfo as CompInsInfo) 
		Dim NomeAtributos As String = ""
		Try
			' Only the four string key columns are tested with Is Nothing. The integer and short
			' keys are value types and cannot be Nothing.
			If objCompInsInfo.Obra_cins Is Nothing Then
				NomeAtributos += "Obra_cins,"
			End If
			If objCompInsInfo.Item_cins Is Nothing Then
				NomeAtributos += "Item_cins,"
			End If
			' Mes_cins is compared with the literal text "#12:00:00 AM#", and a match adds it to
			' the missing list.
			If objCompInsInfo.Mes_cins = "#12:00:00 AM#" Then
				NomeAtributos += "Mes_cins,"
			End If
			If objCompInsInfo.Comp_cins Is Nothing Then
				NomeAtributos += "Comp_cins,"
			End If
			If objCompInsInfo.Ins_cins Is Nothing Then
				NomeAtributos += "Ins_cins,"
			End If
			' An empty list means every checked column was present. Otherwise
			' ExceptionValoresInvalidos is raised with an empty first argument and the collected
			' names.
			If NomeAtributos <> "" Then
				Throw (New  ExceptionValoresInvalidos("",NomeAtributos))
			End If

		Catch ex as Exception
			Throw
		End Try
	End Sub
	#Region "AddNew"
	''' <summary>
	''' Validates the info, then either reuses the loaded row with the same key or adds a new row,
	''' and copies the info into it. A matching loaded row is therefore overwritten, not duplicated.
	''' </summary>
	Public Overloads Sub AddNew (ByVal objCompInsInfo as CompInsInfo) 
		Try
			ValidaDados(objCompInsInfo)
			' With no rows loaded there is nothing to search, so a new row is added directly.
			If (MyBase.RowCount <> 0 ) Then
				' FindByPrimaryKey positions the view. EOF afterwards means no loaded row has this
				' key, and only then is a new row added.
				MyBase.FindByPrimaryKey(objCompInsInfo)
				If (DefaultView.EOF) Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' The eight key columns are copied without null tests, because ValidaDados has already
			' rejected the checked keys when they are missing.
			Me.Empresa_cins = objCompInsInfo.Empresa_cins
			Me.Obra_cins = objCompInsInfo.Obra_cins
			Me.Item_cins = objCompInsInfo.Item_cins
			Me.Mes_cins = objCompInsInfo.Mes_cins
			Me.Comp_cins = objCompInsInfo.Comp_cins
			Me.Prod_cins = objCompInsInfo.Prod_cins
			Me.Contrato_cins = objCompInsInfo.Contrato_cins
			Me.Ins_cins = objCompInsInfo.Ins_cins
			' For each optional column, a null in the info becomes a null in the row. This keeps a
			' stale value from surviving when an existing row is reused.
			If objCompInsInfo.IsColumnNull(objCompInsInfo.ColumnNames().Coef_cins) Then
				MyBase.SetColumnNull(objCompInsInfo.ColumnNames().Coef_cins)
			Else
				Me.Coef_cins = objCompInsInfo.Coef_cins
			End If

			If objCompInsInfo.IsColumnNull(objCompInsInfo.ColumnNames().CoefOri_cins) Then
				MyBase.SetColumnNull(objCompInsInfo.ColumnNames().CoefOri_cins)
			Else
				Me.CoefOri_cins = objCompInsInfo.CoefOri_cins
			End If

			If objCompInsInfo.IsColumnNull(objCompInsInfo.ColumnNames().Preco_cins) Then
				MyBase.SetColumnNull(objCompInsInfo.ColumnNames().Preco_cins)
			Else
				Me.Preco_cins = objCompInsInfo.Preco_cins
			End If

			If objCompInsInfo.IsColumnNull(objCompInsInfo.ColumnNames().Anexos_Cins) Then
				MyBase.SetColumnNull(objCompInsInfo.ColumnNames().Anexos_Cins)
			Else
				Me.Anexos_Cins = objCompInsInfo.Anexos_Cins
			End If

			If objCompInsInfo.IsColumnNull(objCompInsInfo.ColumnNames().EmpresaI_Cins) Then
				MyBase.SetColumnNull(objCompInsInfo.ColumnNames().EmpresaI_Cins)
			Else
				Me.EmpresaI_Cins = objCompInsInfo.EmpresaI_Cins
			End If

			If objCompInsInfo.IsColumnNull(objCompInsInfo.ColumnNames().PrecoSaldo_Cins) Then
				MyBase.SetColumnNull(objCompInsInfo.ColumnNames().PrecoSaldo_Cins)
			Else
				Me.PrecoSaldo_Cins = objCompInsInfo.PrecoSaldo_Cins
			End If

			If objCompInsInfo.IsColumnNull(objCompInsInfo.ColumnNames().PrecoRealizado_Cins) Then
				MyBase.SetColumnNull(objCompInsInfo.ColumnNames().PrecoRealizado_Cins)
			Else
				Me.PrecoRealizado_Cins = objCompInsInfo.PrecoRealizado_Cins
			End If

			If objCompInsInfo.IsColumnNull(objCompInsInfo.ColumnNames().ValorComp_cins) Then
				MyBase.SetColumnNull(objCompInsInfo.ColumnNames().ValorComp_cins)
			Else
				Me.ValorComp_cins = objCompInsInfo.ValorComp_cins
			End If

			If objCompInsInfo.IsColumnNull(objCompInsInfo.ColumnNames().ValorAjuste_Cins) Then
				MyBase.SetColumnNull(objCompInsInfo.ColumnNames().ValorAjuste_Cins)
			Else
				Me.ValorAjuste_Cins = objCompInsInfo.ValorAjuste_Cins
			End If

			If objCompInsInfo.IsColumnNull(objCompInsInfo.ColumnNames().ValorEstorno_Cins) Then
				MyBase.SetColumnNull(objCompInsInfo.ColumnNames().ValorEstorno_Cins)
			Else
				Me.ValorEstorno_Cins = objCompInsInfo.ValorEstorno_Cins
			End If
		Catch ex as Exception
			Throw
		End Try
	End Sub
	#End Region
	#Region "Insert"
	''' <summary>
	''' Validates first, so an info missing a required key column throws before the base Insert is
	''' reached.
	''' </summary>
	Public Sub Insert (ByVal objCompInsInfo as CompInsInfo) 
		Try
			ValidaDados(objCompInsInfo)
			MyBase.Insert(objCompInsInfo)			
		Catch ex as Exception
			Throw
		End Try
	End Sub
	#End Region
	#Region "Update"
	''' <summary>
	''' Same validation as Insert, then the base Alter receives the whole info.
	''' </summary>
	Public Sub Alter (ByVal objCompInsInfo as CompInsInfo) 
		Try
			ValidaDados(objCompInsInfo)
			MyBase.Alter(objCompInsInfo)			
		Catch ex as Exception
			Throw
		End Try
	End Sub
	#End Region
	#Region "Delete"
	''' <summary>
	''' Packs the eight key values into a new CompInsInfo that carries nothing else and forwards it
	''' to the Delete overload below. The optional columns of that info are left untouched.
	''' </summary>
	Public Sub Delete ( ByVal Comp_cins as String,ByVal Contrato_cins as Integer,ByVal Empresa_cins as Int16,ByVal Ins_cins as String,ByVal Item_cins as String,ByVal Mes_cins as DateTime,ByVal Obra_cins as String,ByVal Prod_cins as Integer) 
		Dim objCompInsInfo as CompInsInfo = Nothing
		Try
			ValidaDELETE( Comp_cins, Contrato_cins, Empresa_cins, Ins_cins, Item_cins, Mes_cins, Obra_cins, Prod_cins )
			objCompInsInfo = New CompInsInfo
			objCompInsInfo.Comp_cins = Comp_cins
			objCompInsInfo.Contrato_cins = Contrato_cins
			objCompInsInfo.Empresa_cins = Empresa_cins
			objCompInsInfo.Ins_cins = Ins_cins
			objCompInsInfo.Item_cins = Item_cins
			objCompInsInfo.Mes_cins = Mes_cins
			objCompInsInfo.Obra_cins = Obra_cins
			objCompInsInfo.Prod_cins = Prod_cins
			Me.Delete(objCompInsInfo)
		Catch ex as Exception
			Throw
		End Try
	End Sub
	Public Sub Delete (ByVal objCompInsInfo as CompInsInfo)
		Dim objCompIns as CompIns = New CompIns
		Try
			ValidaDELETE(objCompInsInfo.Comp_cins, objCompInsInfo.Contrato_cins, objCompInsInfo.Empresa_cins, objCompInsInfo.Ins_cins, objCompInsInfo.Item_cins, objCompInsInfo.Mes_cins, objCompInsInfo.Obra_cins, objCompInsInfo.Prod_cins )
			' The base deletion receives the full info. The lines after it also remove the same
			' key from the rows loaded in this entity.
			MyBase.Delete(objCompInsInfo)	
			' With no loaded rows there is nothing to search, so only the base deletion runs.
			If (MyBase.RowCount <> 0) Then
				' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro bracket the search and
				' delete, so the cursor move done by FindByPrimaryKey happens between them.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim objPrimaryKey as CompInsInfo
				' Only the eight key values are copied into the lookup object, so FindByPrimaryKey
				' matches on the key alone.
				objPrimaryKey = New CompInsInfo
				objPrimaryKey.Comp_cins = objCompInsInfo.Comp_cins
				objPrimaryKey.Contrato_cins = objCompInsInfo.Contrato_cins
				objPrimaryKey.Empresa_cins = objCompInsInfo.Empresa_cins
				objPrimaryKey.Ins_cins = objCompInsInfo.Ins_cins
				objPrimaryKey.Item_cins = objCompInsInfo.Item_cins
				objPrimaryKey.Mes_cins = objCompInsInfo.Mes_cins
				objPrimaryKey.Obra_cins = objCompInsInfo.Obra_cins
				objPrimaryKey.Prod_cins = objCompInsInfo.Prod_cins
				MyBase.FindByPrimaryKey(objPrimaryKey)
				' When the key is found, only the current row is deleted and then accepted,
				' leaving the other loaded rows as they were.
				IF (Not DefaultView.EOF) Then
					DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex as Exception
			Throw
		End Try
	End Sub
	#End Region	 
	''' <summary>
	''' Copies the current row into a new CompInsInfo. Only a view with no current row, with BOF
	''' or EOF set, returns an info with nothing copied.
	''' </summary>
	Public Function GetInfoData() As CompInsInfo
		Dim objCompInsInfo As New CompInsInfo()
		If (Not DefaultView.EOF) AndAlso (Not DefaultView.BOF) Then
			objCompInsInfo.Empresa_cins = Me.Empresa_cins
			objCompInsInfo.Obra_cins = Me.Obra_cins
			objCompInsInfo.Item_cins = Me.Item_cins
			objCompInsInfo.Mes_cins = Me.Mes_cins
			objCompInsInfo.Comp_cins = Me.Comp_cins
			objCompInsInfo.Prod_cins = Me.Prod_cins
			objCompInsInfo.Contrato_cins = Me.Contrato_cins
			objCompInsInfo.Ins_cins = Me.Ins_cins
			' Key columns above are copied as they are, while each optional column is copied only
			' when it is not null. A null column leaves the info's property at whatever value
			' CompInsInfo starts with.
			If Not MyBase.IsColumnNull(ColumnNames.Coef_cins) Then
				objCompInsInfo.Coef_cins = Me.Coef_cins
			End If
			If Not MyBase.IsColumnNull(ColumnNames.CoefOri_cins) Then
				objCompInsInfo.CoefOri_cins = Me.CoefOri_cins
			End If
			If Not MyBase.IsColumnNull(ColumnNames.Preco_cins) Then
				objCompInsInfo.Preco_cins = Me.Preco_cins
			End If
			If Not MyBase.IsColumnNull(ColumnNames.Anexos_Cins) Then
				objCompInsInfo.Anexos_Cins = Me.Anexos_Cins
			End If
			If Not MyBase.IsColumnNull(ColumnNames.EmpresaI_Cins) Then
				objCompInsInfo.EmpresaI_Cins = Me.EmpresaI_Cins
			End If
			If Not MyBase.IsColumnNull(ColumnNames.PrecoSaldo_Cins) Then
				objCompInsInfo.PrecoSaldo_Cins = Me.PrecoSaldo_Cins
			End If
			If Not MyBase.IsColumnNull(ColumnNames.PrecoRealizado_Cins) Then
				objCompInsInfo.PrecoRealizado_Cins = Me.PrecoRealizado_Cins
			End If
			If Not MyBase.IsColumnNull(ColumnNames.ValorComp_cins) Then
				objCompInsInfo.ValorComp_cins = Me.ValorComp_cins
			End If
			If Not MyBase.IsColumnNull(ColumnNames.ValorAjuste_Cins) Then
				objCompInsInfo.ValorAjuste_Cins = Me.ValorAjuste_Cins
			End If
			If Not MyBase.IsColumnNull(ColumnNames.ValorEstorno_Cins) Then
				objCompInsInfo.ValorEstorno_Cins = Me.ValorEstorno_Cins
			End If
		End If
		Return objCompInsInfo
	End Function
	#Region "Where Clause"
	''' <summary>
	''' Per-entity builder for WHERE conditions. Each column property registers an Equal condition
	''' on the entity's Query the first time it is read and then returns the same object until
	''' WhereClauseReset runs.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> Public Class WhereClause
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		''' <summary>
		''' The tear-off is created once per clause. Reading a column on it directly registers a new
		''' condition every time, which lets one column be filtered more than once.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffWhereParameter(Me)
			End If
			Return _tearOff
		End Get
		End Property
		''' <summary>
		''' Caches the first condition from the tear-off, so reading Where.Empresa_cins twice adds
		''' only one condition to the query.
		''' </summary>
		Public ReadOnly Property Empresa_cins() As WhereParameter 
			Get
				If _Empresa_cins_W Is Nothing Then
					_Empresa_cins_W = TearOff.Empresa_cins
				End If
				Return _Empresa_cins_W
			End Get
		End Property
		Public ReadOnly Property Obra_cins() As WhereParameter 
			Get
				If _Obra_cins_W Is Nothing Then
					_Obra_cins_W = TearOff.Obra_cins
				End If
				Return _Obra_cins_W
			End Get
		End Property
		Public ReadOnly Property Item_cins() As WhereParameter 
			Get
				If _Item_cins_W Is Nothing Then
					_Item_cins_W = TearOff.Item_cins
				End If
				Return _Item_cins_W
			End Get
		End Property
		Public ReadOnly Property Mes_cins() As WhereParameter 
			Get
				If _Mes_cins_W Is Nothing Then
					_Mes_cins_W = TearOff.Mes_cins
				End If
				Return _Mes_cins_W
			End Get
		End Property
		Public ReadOnly Property Comp_cins() As WhereParameter 
			Get
				If _Comp_cins_W Is Nothing Then
					_Comp_cins_W = TearOff.Comp_cins
				End If
				Return _Comp_cins_W
			End Get
		End Property
		Public ReadOnly Property Prod_cins() As WhereParameter 
			Get
				If _Prod_cins_W Is Nothing Then
					_Prod_cins_W = TearOff.Prod_cins
				End If
				Return _Prod_cins_W
			End Get
		End Property
		Public ReadOnly Property Contrato_cins() As WhereParameter 
			Get
				If _Contrato_cins_W Is Nothing Then
					_Contrato_cins_W = TearOff.Contrato_cins
				End If
				Return _Contrato_cins_W
			End Get
		End Property
		Public ReadOnly Property Ins_cins() As WhereParameter 
			Get
				If _Ins_cins_W Is Nothing Then
					_Ins_cins_W = TearOff.Ins_cins
				End If
				Return _Ins_cins_W
			End Get
		End Property
		Public ReadOnly Property Coef_cins() As WhereParameter 
			Get
				If _Coef_cins_W Is Nothing Then
					_Coef_cins_W = TearOff.Coef_cins
				End If
				Return _Coef_cins_W
			End Get
		End Property
		Public ReadOnly Property CoefOri_cins() As WhereParameter 
			Get
				If _CoefOri_cins_W Is Nothing Then
					_CoefOri_cins_W = TearOff.CoefOri_cins
				End If
				Return _CoefOri_cins_W
			End Get
		End Property
		Public ReadOnly Property Preco_cins() As WhereParameter 
			Get
				If _Preco_cins_W Is Nothing Then
					_Preco_cins_W = TearOff.Preco_cins
				End If
				Return _Preco_cins_W
			End Get
		End Property
		Public ReadOnly Property Anexos_Cins() As WhereParameter 
			Get
				If _Anexos_Cins_W Is Nothing Then
					_Anexos_Cins_W = TearOff.Anexos_Cins
				End If
				Return _Anexos_Cins_W
			End Get
		End Property
		Public ReadOnly Property EmpresaI_Cins() As WhereParameter 
			Get
				If _EmpresaI_Cins_W Is Nothing Then
					_EmpresaI_Cins_W = TearOff.EmpresaI_Cins
				End If
				Return _EmpresaI_Cins_W
			End Get
		End Property
		Public ReadOnly Property PrecoSaldo_Cins() As WhereParameter 
			Get
				If _PrecoSaldo_Cins_W Is Nothing Then
					_PrecoSaldo_Cins_W = TearOff.PrecoSaldo_Cins
				End If
				Return _PrecoSaldo_Cins_W
			End Get
		End Property
		Public ReadOnly Property PrecoRealizado_Cins() As WhereParameter 
			Get
				If _PrecoRealizado_Cins_W Is Nothing Then
					_PrecoRealizado_Cins_W = TearOff.PrecoRealizado_Cins
				End If
				Return _PrecoRealizado_Cins_W
			End Get
		End Property
		Public ReadOnly Property ValorComp_cins() As WhereParameter 
			Get
				If _ValorComp_cins_W Is Nothing Then
					_ValorComp_cins_W = TearOff.ValorComp_cins
				End If
				Return _ValorComp_cins_W
			End Get
		End Property
		Public ReadOnly Property ValorAjuste_Cins() As WhereParameter 
			Get
				If _ValorAjuste_Cins_W Is Nothing Then
					_ValorAjuste_Cins_W = TearOff.ValorAjuste_Cins
				End If
				Return _ValorAjuste_Cins_W
			End Get
		End Property
		Public ReadOnly Property ValorEstorno_Cins() As WhereParameter 
			Get
				If _ValorEstorno_Cins_W Is Nothing Then
					_ValorEstorno_Cins_W = TearOff.ValorEstorno_Cins
				End If
				Return _ValorEstorno_Cins_W
			End Get
		End Property
		''' <summary>
		''' Clearing the cached conditions and flushing the query's where parameters both matter.
		''' Without the flush, old conditions would stay on the query, and without the clear, the
		''' cache would return conditions the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()
			_Empresa_cins_W = Nothing
			_Obra_cins_W = Nothing
			_Item_cins_W = Nothing
			_Mes_cins_W = Nothing
			_Comp_cins_W = Nothing
			_Prod_cins_W = Nothing
			_Contrato_cins_W = Nothing
			_Ins_cins_W = Nothing
			_Coef_cins_W = Nothing
			_CoefOri_cins_W = Nothing
			_Preco_cins_W = Nothing
			_Anexos_Cins_W = Nothing
			_EmpresaI_Cins_W = Nothing
			_PrecoSaldo_Cins_W = Nothing
			_PrecoRealizado_Cins_W = Nothing
			_ValorComp_cins_W = Nothing
			_ValorAjuste_Cins_W = Nothing
			_ValorEstorno_Cins_W = Nothing
			Me._entity.Query.FlushWhereParameters()
		End Sub
	

		''' <summary>
		''' One cached condition per column. Each stays Nothing until its property is first read.
		''' </summary>
		Private _Empresa_cins_W As WhereParameter = Nothing
		Private _Obra_cins_W As WhereParameter = Nothing
		Private _Item_cins_W As WhereParameter = Nothing
		Private _Mes_cins_W As WhereParameter = Nothing
		Private _Comp_cins_W As WhereParameter = Nothing
		Private _Prod_cins_W As WhereParameter = Nothing
		Private _Contrato_cins_W As WhereParameter = Nothing
		Private _Ins_cins_W As WhereParameter = Nothing
		Private _Coef_cins_W As WhereParameter = Nothing
		Private _CoefOri_cins_W As WhereParameter = Nothing
		Private _Preco_cins_W As WhereParameter = Nothing
		Private _Anexos_Cins_W As WhereParameter = Nothing
		Private _EmpresaI_Cins_W As WhereParameter = Nothing
		Private _PrecoSaldo_Cins_W As WhereParameter = Nothing
		Private _PrecoRealizado_Cins_W As WhereParameter = Nothing
		Private _ValorComp_cins_W As WhereParameter = Nothing
		Private _ValorAjuste_Cins_W As WhereParameter = Nothing
		Private _ValorEstorno_Cins_W As WhereParameter = Nothing

		''' <summary>
		''' The entity whose Query receives the conditions. The nested tear-off reaches it through
		''' its _clause field.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Creates conditions without caching. Each property read builds a new WhereParameter with
		''' the Equal operand and adds it to the query under the entity's QuerySource.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property Empresa_cins() As WhereParameter
				Get
					' Pairs the column name with a new Empresa_cins parameter and registers it
					' before returning, so the caller can still change the returned object after
					' it is attached.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cins, Parameters.Empresa_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property Obra_cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_cins, Parameters.Obra_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property Item_cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_cins, Parameters.Item_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property Mes_cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Mes_cins, Parameters.Mes_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property Comp_cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Comp_cins, Parameters.Comp_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property Prod_cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_cins, Parameters.Prod_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property Contrato_cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_cins, Parameters.Contrato_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property Ins_cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Ins_cins, Parameters.Ins_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property Coef_cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Coef_cins, Parameters.Coef_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property CoefOri_cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CoefOri_cins, Parameters.CoefOri_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property Preco_cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Preco_cins, Parameters.Preco_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property Anexos_Cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Cins, Parameters.Anexos_Cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property EmpresaI_Cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaI_Cins, Parameters.EmpresaI_Cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property PrecoSaldo_Cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PrecoSaldo_Cins, Parameters.PrecoSaldo_Cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property PrecoRealizado_Cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PrecoRealizado_Cins, Parameters.PrecoRealizado_Cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property ValorComp_cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorComp_cins, Parameters.ValorComp_cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property ValorAjuste_Cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorAjuste_Cins, Parameters.ValorAjuste_Cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property ValorEstorno_Cins() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorEstorno_Cins, Parameters.ValorEstorno_Cins, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
					Return where
				End Get
			End Property
			Private _clause as WhereClause
		End Class
	End Class
	#End Region	

	#Region "Aggregate Clause"
	''' <summary>
	''' Per-entity builder for aggregate parameters, with the same first-read caching and reset
	''' behaviour as WhereClause.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> Public Class AggregateClause
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		''' <summary>
		''' Created once per clause. Each read through it adds another aggregate parameter to the
		''' query.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffAggregateParameter(Me)
			End If
			Return _tearOff
		End Get
		End Property

		''' <summary>
		''' The first read registers the column through the tear-off. Later reads return that cached
		''' object until AggregateClauseReset runs.
		''' </summary>
		Public ReadOnly Property Empresa_cins() As AggregateParameter 
			Get
				If _Empresa_cins_W Is Nothing Then
					_Empresa_cins_W = TearOff.Empresa_cins
				End If
				Return _Empresa_cins_W
			End Get
		End Property
		Public ReadOnly Property Obra_cins() As AggregateParameter 
			Get
				If _Obra_cins_W Is Nothing Then
					_Obra_cins_W = TearOff.Obra_cins
				End If
				Return _Obra_cins_W
			End Get
		End Property
		Public ReadOnly Property Item_cins() As AggregateParameter 
			Get
				If _Item_cins_W Is Nothing Then
					_Item_cins_W = TearOff.Item_cins
				End If
				Return _Item_cins_W
			End Get
		End Property
		Public ReadOnly Property Mes_cins() As AggregateParameter 
			Get
				If _Mes_cins_W Is Nothing Then
					_Mes_cins_W = TearOff.Mes_cins
				End If
				Return _Mes_cins_W
			End Get
		End Property
		Public ReadOnly Property Comp_cins() As AggregateParameter 
			Get
				If _Comp_cins_W Is Nothing Then
					_Comp_cins_W = TearOff.Comp_cins
				End If
				Return _Comp_cins_W
			End Get
		End Property
		Public ReadOnly Property Prod_cins() As AggregateParameter 
			Get
				If _Prod_cins_W Is Nothing Then
					_Prod_cins_W = TearOff.Prod_cins
				End If
				Return _Prod_cins_W
			End Get
		End Property
		Public ReadOnly Property Contrato_cins() As AggregateParameter 
			Get
				If _Contrato_cins_W Is Nothing Then
					_Contrato_cins_W = TearOff.Contrato_cins
				End If
				Return _Contrato_cins_W
			End Get
		End Property
		Public ReadOnly Property Ins_cins() As AggregateParameter 
			Get
				If _Ins_cins_W Is Nothing Then
					_Ins_cins_W = TearOff.Ins_cins
				End If
				Return _Ins_cins_W
			End Get
		End Property
		Public ReadOnly Property Coef_cins() As AggregateParameter 
			Get
				If _Coef_cins_W Is Nothing Then
					_Coef_cins_W = TearOff.Coef_cins
				End If
				Return _Coef_cins_W
			End Get
		End Property
		Public ReadOnly Property CoefOri_cins() As AggregateParameter 
			Get
				If _CoefOri_cins_W Is Nothing Then
					_CoefOri_cins_W = TearOff.CoefOri_cins
				End If
				Return _CoefOri_cins_W
			End Get
		End Property
		Public ReadOnly Property Preco_cins() As AggregateParameter 
			Get
				If _Preco_cins_W Is Nothing Then
					_Preco_cins_W = TearOff.Preco_cins
				End If
				Return _Preco_cins_W
			End Get
		End Property
		Public ReadOnly Property Anexos_Cins() As AggregateParameter 
			Get
				If _Anexos_Cins_W Is Nothing Then
					_Anexos_Cins_W = TearOff.Anexos_Cins
				End If
				Return _Anexos_Cins_W
			End Get
		End Property
		Public ReadOnly Property EmpresaI_Cins() As AggregateParameter 
			Get
				If _EmpresaI_Cins_W Is Nothing Then
					_EmpresaI_Cins_W = TearOff.EmpresaI_Cins
				End If
				Return _EmpresaI_Cins_W
			End Get
		End Property
		Public ReadOnly Property PrecoSaldo_Cins() As AggregateParameter 
			Get
				If _PrecoSaldo_Cins_W Is Nothing Then
					_PrecoSaldo_Cins_W = TearOff.PrecoSaldo_Cins
				End If
				Return _PrecoSaldo_Cins_W
			End Get
		End Property
		Public ReadOnly Property PrecoRealizado_Cins() As AggregateParameter 
			Get
				If _PrecoRealizado_Cins_W Is Nothing Then
					_PrecoRealizado_Cins_W = TearOff.PrecoRealizado_Cins
				End If
				Return _PrecoRealizado_Cins_W
			End Get
		End Property
		Public ReadOnly Property ValorComp_cins() As AggregateParameter 
			Get
				If _ValorComp_cins_W Is Nothing Then
					_ValorComp_cins_W = TearOff.ValorComp_cins
				End If
				Return _ValorComp_cins_W
			End Get
		End Property
		Public ReadOnly Property ValorAjuste_Cins() As AggregateParameter 
			Get
				If _ValorAjuste_Cins_W Is Nothing Then
					_ValorAjuste_Cins_W = TearOff.ValorAjuste_Cins
				End If
				Return _ValorAjuste_Cins_W
			End Get
		End Property
		Public ReadOnly Property ValorEstorno_Cins() As AggregateParameter 
			Get
				If _ValorEstorno_Cins_W Is Nothing Then
					_ValorEstorno_Cins_W = TearOff.ValorEstorno_Cins
				End If
				Return _ValorEstorno_Cins_W
			End Get
		End Property
		''' <summary>
		''' Clears all cached parameters and flushes them from the query, so the next read of a
		''' column registers a new one.
		''' </summary>
		Public Sub AggregateClauseReset()
			_Empresa_cins_W = Nothing
			_Obra_cins_W = Nothing
			_Item_cins_W = Nothing
			_Mes_cins_W = Nothing
			_Comp_cins_W = Nothing
			_Prod_cins_W = Nothing
			_Contrato_cins_W = Nothing
			_Ins_cins_W = Nothing
			_Coef_cins_W = Nothing
			_CoefOri_cins_W = Nothing
			_Preco_cins_W = Nothing
			_Anexos_Cins_W = Nothing
			_EmpresaI_Cins_W = Nothing
			_PrecoSaldo_Cins_W = Nothing
			_PrecoRealizado_Cins_W = Nothing
			_ValorComp_cins_W = Nothing
			_ValorAjuste_Cins_W = Nothing
			_ValorEstorno_Cins_W = Nothing
			Me._entity.Query.FlushAggregateParameters()
		End Sub
	
		Private _Empresa_cins_W As AggregateParameter = Nothing
		Private _Obra_cins_W As AggregateParameter = Nothing
		Private _Item_cins_W As AggregateParameter = Nothing
		Private _Mes_cins_W As AggregateParameter = Nothing
		Private _Comp_cins_W As AggregateParameter = Nothing
		Private _Prod_cins_W As AggregateParameter = Nothing
		Private _Contrato_cins_W As AggregateParameter = Nothing
		Private _Ins_cins_W As AggregateParameter = Nothing
		Private _Coef_cins_W As AggregateParameter = Nothing
		Private _CoefOri_cins_W As AggregateParameter = Nothing
		Private _Preco_cins_W As AggregateParameter = Nothing
		Private _Anexos_Cins_W As AggregateParameter = Nothing
		Private _EmpresaI_Cins_W As AggregateParameter = Nothing
		Private _PrecoSaldo_Cins_W As AggregateParameter = Nothing
		Private _PrecoRealizado_Cins_W As AggregateParameter = Nothing
		Private _ValorComp_cins_W As AggregateParameter = Nothing
		Private _ValorAjuste_Cins_W As AggregateParameter = Nothing
		Private _ValorEstorno_Cins_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' Builds a new AggregateParameter for each property read and adds it to the entity's
		''' query. No table name is passed here, unlike the where tear-off.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property Empresa_cins() As AggregateParameter
				Get
					' The column name and a new parameter are enough to build an aggregate entry.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cins, Parameters.Empresa_cins)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property Obra_cins() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_cins, Parameters.Obra_cins)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property Item_cins() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_cins, Parameters.Item_cins)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property Mes_cins() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mes_cins, Parameters.Mes_cins)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property Comp_cins() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Comp_cins, Parameters.Comp_cins)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property Prod_cins() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_cins, Parameters.Prod_cins)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property Contrato_cins() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_cins, Parameters.Contrato_cins)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property Ins_cins() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ins_cins, Parameters.Ins_cins)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property Coef_cins() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Coef_cins, Parameters.Coef_cins)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property CoefOri_cins() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CoefOri_cins, Parameters.CoefOri_cins)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property Preco_cins() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Preco_cins, Parameters.Preco_cins)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property Anexos_Cins() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Cins, Parameters.Anexos_Cins)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property EmpresaI_Cins() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaI_Cins, Parameters.EmpresaI_Cins)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property PrecoSaldo_Cins() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrecoSaldo_Cins, Parameters.PrecoSaldo_Cins)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property PrecoRealizado_Cins() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrecoRealizado_Cins, Parameters.PrecoRealizado_Cins)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property ValorComp_cins() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorComp_cins, Parameters.ValorComp_cins)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property ValorAjuste_Cins() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorAjuste_Cins, Parameters.ValorAjuste_Cins)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
			  End Get
			End Property
			Public ReadOnly Property ValorEstorno_Cins() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorEstorno_Cins, Parameters.ValorEstorno_Cins)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			Private _clause as AggregateClause
		End Class
	End Class
	#End Region	

	#Region "JoinClause Table:CompIns Object:MapTable"
	''' <summary>
	''' Wraps one JoinParameter from the joins list. Through it, a caller adds result columns,
	''' clears them, or adds join conditions on CompIns columns.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> Public Class JoinClause	 		
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter  
		End Sub
		''' <summary>
		''' Built once per JoinClause around the same JoinParameter, so conditions it creates land
		''' in that parameter's JoinConditions.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffJoinParameter(Me._joinparameter)
			End If
			Return _tearOff
		End Get
		End Property
		''' <summary>
		''' Passes the column name to the wrapped JoinParameter, which adds it to the result columns
		''' taken from the joined table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
	
		''' <summary>
		''' Clears the conditions stored in the JoinParameter together with the per-column cache, so
		''' later property reads create new conditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_cins_J = Nothing
			Me._Obra_cins_J = Nothing
			Me._Item_cins_J = Nothing
			Me._Mes_cins_J = Nothing
			Me._Comp_cins_J = Nothing
			Me._Prod_cins_J = Nothing
			Me._Contrato_cins_J = Nothing
			Me._Ins_cins_J = Nothing
			Me._Coef_cins_J = Nothing
			Me._CoefOri_cins_J = Nothing
			Me._Preco_cins_J = Nothing
			Me._Anexos_Cins_J = Nothing
			Me._EmpresaI_Cins_J = Nothing
			Me._PrecoSaldo_Cins_J = Nothing
			Me._PrecoRealizado_Cins_J = Nothing
			Me._ValorComp_cins_J = Nothing
			Me._ValorAjuste_Cins_J = Nothing
			Me._ValorEstorno_Cins_J = Nothing
		End Sub

		''' <summary>
		''' Adds or returns the condition keyed by a column alias. When the key already exists, the
		''' stored condition is returned and the Operand argument is not applied.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim joinConditon As JoinCondition
			Dim columnalias As String
			' Without a source clause, the key is the bare column, so Parameters.Obra_cins gives
			' "Obra_cins", the same key the tear-off uses. With a source clause aliased O, it
			' gives "[O].[Obra_cins]".
			If FromJoinClause is Nothing Then
				columnalias = ColumnParameter.Name.Replace("@", "")
			Else
				columnalias = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
			If Not Me._joinparameter.JoinConditions.ContainsKey(columnalias) Then
				joinConditon = New JoinCondition(columnalias, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(joinConditon)
			Else
				joinConditon = Me._joinparameter.JoinConditions(columnalias)
			End If
			Return joinConditon
		End Function
		''' <summary>
		''' Caches the tear-off's result per JoinClause instance. The tear-off itself checks the
		''' dictionary first, so a fresh JoinClause over the same JoinParameter still gets the
		''' stored condition.
		''' </summary>
		Public ReadOnly Property Empresa_cins() As JoinCondition 
			Get
				If _Empresa_cins_J Is Nothing Then
					_Empresa_cins_J = TearOff.Empresa_cins
				End If
				Return _Empresa_cins_J
			End Get
		End Property
		Public ReadOnly Property Obra_cins() As JoinCondition 
			Get
				If _Obra_cins_J Is Nothing Then
					_Obra_cins_J = TearOff.Obra_cins
				End If
				Return _Obra_cins_J
			End Get
		End Property
		Public ReadOnly Property Item_cins() As JoinCondition 
			Get
				If _Item_cins_J Is Nothing Then
					_Item_cins_J = TearOff.Item_cins
				End If
				Return _Item_cins_J
			End Get
		End Property
		Public ReadOnly Property Mes_cins() As JoinCondition 
			Get
				If _Mes_cins_J Is Nothing Then
					_Mes_cins_J = TearOff.Mes_cins
				End If
				Return _Mes_cins_J
			End Get
		End Property
		Public ReadOnly Property Comp_cins() As JoinCondition 
			Get
				If _Comp_cins_J Is Nothing Then
					_Comp_cins_J = TearOff.Comp_cins
				End If
				Return _Comp_cins_J
			End Get
		End Property
		Public ReadOnly Property Prod_cins() As JoinCondition 
			Get
				If _Prod_cins_J Is Nothing Then
					_Prod_cins_J = TearOff.Prod_cins
				End If
				Return _Prod_cins_J
			End Get
		End Property
		Public ReadOnly Property Contrato_cins() As JoinCondition 
			Get
				If _Contrato_cins_J Is Nothing Then
					_Contrato_cins_J = TearOff.Contrato_cins
				End If
				Return _Contrato_cins_J
			End Get
		End Property
		Public ReadOnly Property Ins_cins() As JoinCondition 
			Get
				If _Ins_cins_J Is Nothing Then
					_Ins_cins_J = TearOff.Ins_cins
				End If
				Return _Ins_cins_J
			End Get
		End Property
		Public ReadOnly Property Coef_cins() As JoinCondition 
			Get
				If _Coef_cins_J Is Nothing Then
					_Coef_cins_J = TearOff.Coef_cins
				End If
				Return _Coef_cins_J
			End Get
		End Property
		Public ReadOnly Property CoefOri_cins() As JoinCondition 
			Get
				If _CoefOri_cins_J Is Nothing Then
					_CoefOri_cins_J = TearOff.CoefOri_cins
				End If
				Return _CoefOri_cins_J
			End Get
		End Property
		Public ReadOnly Property Preco_cins() As JoinCondition 
			Get
				If _Preco_cins_J Is Nothing Then
					_Preco_cins_J = TearOff.Preco_cins
				End If
				Return _Preco_cins_J
			End Get
		End Property
		Public ReadOnly Property Anexos_Cins() As JoinCondition 
			Get
				If _Anexos_Cins_J Is Nothing Then
					_Anexos_Cins_J = TearOff.Anexos_Cins
				End If
				Return _Anexos_Cins_J
			End Get
		End Property
		Public ReadOnly Property EmpresaI_Cins() As JoinCondition 
			Get
				If _EmpresaI_Cins_J Is Nothing Then
					_EmpresaI_Cins_J = TearOff.EmpresaI_Cins
				End If
				Return _EmpresaI_Cins_J
			End Get
		End Property
		Public ReadOnly Property PrecoSaldo_Cins() As JoinCondition 
			Get
				If _PrecoSaldo_Cins_J Is Nothing Then
					_PrecoSaldo_Cins_J = TearOff.PrecoSaldo_Cins
				End If
				Return _PrecoSaldo_Cins_J
			End Get
		End Property
		Public ReadOnly Property PrecoRealizado_Cins() As JoinCondition 
			Get
				If _PrecoRealizado_Cins_J Is Nothing Then
					_PrecoRealizado_Cins_J = TearOff.PrecoRealizado_Cins
				End If
				Return _PrecoRealizado_Cins_J
			End Get
		End Property
		Public ReadOnly Property ValorComp_cins() As JoinCondition 
			Get
				If _ValorComp_cins_J Is Nothing Then
					_ValorComp_cins_J = TearOff.ValorComp_cins
				End If
				Return _ValorComp_cins_J
			End Get
		End Property
		Public ReadOnly Property ValorAjuste_Cins() As JoinCondition 
			Get
				If _ValorAjuste_Cins_J Is Nothing Then
					_ValorAjuste_Cins_J = TearOff.ValorAjuste_Cins
				End If
				Return _ValorAjuste_Cins_J
			End Get
		End Property
		Public ReadOnly Property ValorEstorno_Cins() As JoinCondition 
			Get
				If _ValorEstorno_Cins_J Is Nothing Then
					_ValorEstorno_Cins_J = TearOff.ValorEstorno_Cins
				End If
				Return _ValorEstorno_Cins_J
			End Get
		End Property
		Private _Empresa_cins_J As JoinCondition = Nothing
		Private _Obra_cins_J As JoinCondition = Nothing
		Private _Item_cins_J As JoinCondition = Nothing
		Private _Mes_cins_J As JoinCondition = Nothing
		Private _Comp_cins_J As JoinCondition = Nothing
		Private _Prod_cins_J As JoinCondition = Nothing
		Private _Contrato_cins_J As JoinCondition = Nothing
		Private _Ins_cins_J As JoinCondition = Nothing
		Private _Coef_cins_J As JoinCondition = Nothing
		Private _CoefOri_cins_J As JoinCondition = Nothing
		Private _Preco_cins_J As JoinCondition = Nothing
		Private _Anexos_Cins_J As JoinCondition = Nothing
		Private _EmpresaI_Cins_J As JoinCondition = Nothing
		Private _PrecoSaldo_Cins_J As JoinCondition = Nothing
		Private _PrecoRealizado_Cins_J As JoinCondition = Nothing
		Private _ValorComp_cins_J As JoinCondition = Nothing
		Private _ValorAjuste_Cins_J As JoinCondition = Nothing
		Private _ValorEstorno_Cins_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
		''' <summary>
		''' Gets or creates the join condition for each CompIns column, keyed by the plain column
		''' name in the JoinParameter's dictionary, so one column never holds two conditions here.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property Empresa_cins() As JoinCondition
				Get
					Dim objJoinCondition As JoinCondition
					' Returns an existing condition under this column name, including one added by
					' AddJoinCondition with no source clause.
					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cins) Then
								objJoinCondition = _clause.JoinConditions(ColumnNames.Empresa_cins)
					Else
								' New conditions use Equal, an empty third argument and "CompIns"
								' as the last argument, and are stored before they are returned.
								objJoinCondition = New JoinCondition(ColumnNames.Empresa_cins,Parameters.Empresa_cins,"", WhereParameter.Operand.Equal, False, Nothing, "CompIns")
								_clause.AddJoinCondition(objJoinCondition)
					End If
					Return objJoinCondition
			  End Get
			End Property
			Public ReadOnly Property Obra_cins() As JoinCondition
				Get
					Dim objJoinCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_cins) Then
								objJoinCondition = _clause.JoinConditions(ColumnNames.Obra_cins)
					Else
								objJoinCondition = New JoinCondition(ColumnNames.Obra_cins,Parameters.Obra_cins,"", WhereParameter.Operand.Equal, False, Nothing, "CompIns")
								_clause.AddJoinCondition(objJoinCondition)
					End If
					Return objJoinCondition
			  End Get
			End Property
			Public ReadOnly Property Item_cins() As JoinCondition
				Get
					Dim objJoinCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Item_cins) Then
								objJoinCondition = _clause.JoinConditions(ColumnNames.Item_cins)
					Else
								objJoinCondition = New JoinCondition(ColumnNames.Item_cins,Parameters.Item_cins,"", WhereParameter.Operand.Equal, False, Nothing, "CompIns")
								_clause.AddJoinCondition(objJoinCondition)
					End If
					Return objJoinCondition
			  End Get
			End Property
			Public ReadOnly Property Mes_cins() As JoinCondition
				Get
					Dim objJoinCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Mes_cins) Then
								objJoinCondition = _clause.JoinConditions(ColumnNames.Mes_cins)
					Else
								objJoinCondition = New JoinCondition(ColumnNames.Mes_cins,Parameters.Mes_cins,"", WhereParameter.Operand.Equal, False, Nothing, "CompIns")
								_clause.AddJoinCondition(objJoinCondition)
					End If
					Return objJoinCondition
			  End Get
			End Property
			Public ReadOnly Property Comp_cins() As JoinCondition
				Get
					Dim objJoinCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Comp_cins) Then
								objJoinCondition = _clause.JoinConditions(ColumnNames.Comp_cins)
					Else
								objJoinCondition = New JoinCondition(ColumnNames.Comp_cins,Parameters.Comp_cins,"", WhereParameter.Operand.Equal, False, Nothing, "CompIns")
								_clause.AddJoinCondition(objJoinCondition)
					End If
					Return objJoinCondition
			  End Get
			End Property
			Public ReadOnly Property Prod_cins() As JoinCondition
				Get
					Dim objJoinCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Prod_cins) Then
								objJoinCondition = _clause.JoinConditions(ColumnNames.Prod_cins)
					Else
								objJoinCondition = New JoinCondition(ColumnNames.Prod_cins,Parameters.Prod_cins,"", WhereParameter.Operand.Equal, False, Nothing, "CompIns")
								_clause.AddJoinCondition(objJoinCondition)
					End If
					Return objJoinCondition
			  End Get
			End Property
			Public ReadOnly Property Contrato_cins() As JoinCondition
				Get
					Dim objJoinCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Contrato_cins) Then
								objJoinCondition = _clause.JoinConditions(ColumnNames.Contrato_cins)
					Else
								objJoinCondition = New JoinCondition(ColumnNames.Contrato_cins,Parameters.Contrato_cins,"", WhereParameter.Operand.Equal, False, Nothing, "CompIns")
								_clause.AddJoinCondition(objJoinCondition)
					End If
					Return objJoinCondition
			  End Get
			End Property
			Public ReadOnly Property Ins_cins() As JoinCondition
				Get
					Dim objJoinCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Ins_cins) Then
								objJoinCondition = _clause.JoinConditions(ColumnNames.Ins_cins)
					Else
								objJoinCondition = New JoinCondition(ColumnNames.Ins_cins,Parameters.Ins_cins,"", WhereParameter.Operand.Equal, False, Nothing, "CompIns")
								_clause.AddJoinCondition(objJoinCondition)
					End If
					Return objJoinCondition
			  End Get
			End Property
			Public ReadOnly Property Coef_cins() As JoinCondition
				Get
					Dim objJoinCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Coef_cins) Then
								objJoinCondition = _clause.JoinConditions(ColumnNames.Coef_cins)
					Else
								objJoinCondition = New JoinCondition(ColumnNames.Coef_cins,Parameters.Coef_cins,"", WhereParameter.Operand.Equal, False, Nothing, "CompIns")
								_clause.AddJoinCondition(objJoinCondition)
					End If
					Return objJoinCondition
			  End Get
			End Property
			Public ReadOnly Property CoefOri_cins() As JoinCondition
				Get
					Dim objJoinCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CoefOri_cins) Then
								objJoinCondition = _clause.JoinConditions(ColumnNames.CoefOri_cins)
					Else
								objJoinCondition = New JoinCondition(ColumnNames.CoefOri_cins,Parameters.CoefOri_cins,"", WhereParameter.Operand.Equal, False, Nothing, "CompIns")
								_clause.AddJoinCondition(objJoinCondition)
					End If
					Return objJoinCondition
			  End Get
			End Property
			Public ReadOnly Property Preco_cins() As JoinCondition
				Get
					Dim objJoinCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Preco_cins) Then
								objJoinCondition = _clause.JoinConditions(ColumnNames.Preco_cins)
					Else
								objJoinCondition = New JoinCondition(ColumnNames.Preco_cins,Parameters.Preco_cins,"", WhereParameter.Operand.Equal, False, Nothing, "CompIns")
								_clause.AddJoinCondition(objJoinCondition)
					End If
					Return objJoinCondition
			  End Get
			End Property
			Public ReadOnly Property Anexos_Cins() As JoinCondition
				Get
					Dim objJoinCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_Cins) Then
								objJoinCondition = _clause.JoinConditions(ColumnNames.Anexos_Cins)
					Else
								objJoinCondition = New JoinCondition(ColumnNames.Anexos_Cins,Parameters.Anexos_Cins,"", WhereParameter.Operand.Equal, False, Nothing, "CompIns")
								_clause.AddJoinCondition(objJoinCondition)
					End If
					Return objJoinCondition
			  End Get
			End Property
			Public ReadOnly Property EmpresaI_Cins() As JoinCondition
				Get
					Dim objJoinCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaI_Cins) Then
								objJoinCondition = _clause.JoinConditions(ColumnNames.EmpresaI_Cins)
					Else
								objJoinCondition = New JoinCondition(ColumnNames.EmpresaI_Cins,Parameters.EmpresaI_Cins,"", WhereParameter.Operand.Equal, False, Nothing, "CompIns")
								_clause.AddJoinCondition(objJoinCondition)
					End If
					Return objJoinCondition
			  End Get
			End Property
			Public ReadOnly Property PrecoSaldo_Cins() As JoinCondition
				Get
					Dim objJoinCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.PrecoSaldo_Cins) Then
								objJoinCondition = _clause.JoinConditions(ColumnNames.PrecoSaldo_Cins)
					Else
								objJoinCondition = New JoinCondition(ColumnNames.PrecoSaldo_Cins,Parameters.PrecoSaldo_Cins,"", WhereParameter.Operand.Equal, False, Nothing, "CompIns")
								_clause.AddJoinCondition(objJoinCondition)
					End If
					Return objJoinCondition
			  End Get
			End Property
			Public ReadOnly Property PrecoRealizado_Cins() As JoinCondition
				Get
					Dim objJoinCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.PrecoRealizado_Cins) Then
								objJoinCondition = _clause.JoinConditions(ColumnNames.PrecoRealizado_Cins)
					Else
								objJoinCondition = New JoinCondition(ColumnNames.PrecoRealizado_Cins,Parameters.PrecoRealizado_Cins,"", WhereParameter.Operand.Equal, False, Nothing, "CompIns")
								_clause.AddJoinCondition(objJoinCondition)
					End If
					Return objJoinCondition
			  End Get
			End Property
			Public ReadOnly Property ValorComp_cins() As JoinCondition
				Get
					Dim objJoinCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ValorComp_cins) Then
								objJoinCondition = _clause.JoinConditions(ColumnNames.ValorComp_cins)
					Else
								objJoinCondition = New JoinCondition(ColumnNames.ValorComp_cins,Parameters.ValorComp_cins,"", WhereParameter.Operand.Equal, False, Nothing, "CompIns")
								_clause.AddJoinCondition(objJoinCondition)
					End If
					Return objJoinCondition
			  End Get
			End Property
			Public ReadOnly Property ValorAjuste_Cins() As JoinCondition
				Get
					Dim objJoinCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ValorAjuste_Cins) Then
								objJoinCondition = _clause.JoinConditions(ColumnNames.ValorAjuste_Cins)
					Else
								objJoinCondition = New JoinCondition(ColumnNames.ValorAjuste_Cins,Parameters.ValorAjuste_Cins,"", WhereParameter.Operand.Equal, False, Nothing, "CompIns")
								_clause.AddJoinCondition(objJoinCondition)
					End If
					Return objJoinCondition
			  End Get
			End Property
			Public ReadOnly Property ValorEstorno_Cins() As JoinCondition
				Get
					Dim objJoinCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ValorEstorno_Cins) Then
								objJoinCondition = _clause.JoinConditions(ColumnNames.ValorEstorno_Cins)
					Else
								objJoinCondition = New JoinCondition(ColumnNames.ValorEstorno_Cins,Parameters.ValorEstorno_Cins,"", WhereParameter.Operand.Equal, False, Nothing, "CompIns")
								_clause.AddJoinCondition(objJoinCondition)
					End If
					Return objJoinCondition
				End Get
			End Property
			Private _clause as JoinParameter
		End Class
	End Class
	#End Region	

	''' <summary>
	''' Factory for the parameters used throughout the entity. Each shared property call builds a
	''' new Parameter, so commands and dictionaries never share instances.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> Public Class Parameters

		Public Sub New()
		End Sub
	
		''' <summary>
		''' A name without "@" must equal its ColumnNames constant, because GetInsertCommand and
		''' AddJoinCondition turn parameter names into column names.
		''' </summary>
		Public Shared ReadOnly Property Empresa_cins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cins", SqlDbType.SmallInt, 0 )
			End Get
		End Property
		Public Shared ReadOnly Property Obra_cins() As Parameter
			Get
				' VarChar parameters carry a size argument: 5 here, 50 for Item_cins and 10 for
				' Comp_cins and Ins_cins.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_cins", SqlDbType.VarChar, 5 )
			End Get
		End Property
		Public Shared ReadOnly Property Item_cins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Item_cins", SqlDbType.VarChar, 50 )
			End Get
		End Property
		Public Shared ReadOnly Property Mes_cins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Mes_cins", SqlDbType.DateTime, 0 )
			End Get
		End Property
		Public Shared ReadOnly Property Comp_cins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Comp_cins", SqlDbType.VarChar, 10 )
			End Get
		End Property
		Public Shared ReadOnly Property Prod_cins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Prod_cins", SqlDbType.Int, 0 )
			End Get
		End Property
		Public Shared ReadOnly Property Contrato_cins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_cins", SqlDbType.Int, 0 )
			End Get
		End Property
		Public Shared ReadOnly Property Ins_cins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Ins_cins", SqlDbType.VarChar, 10 )
			End Get
		End Property
		Public Shared ReadOnly Property Coef_cins() As Parameter
			Get
				' Double columns pass an ADO DataTypeEnum value instead of a SqlDbType, with two
				' numeric arguments, 27 and 15, forwarded to CriaADODBAParameter.
				Return UAUADODBUtil.CriaADODBAParameter("@Coef_cins", DataTypeEnum.adDouble, 27, 15 )
			End Get
		End Property
		Public Shared ReadOnly Property CoefOri_cins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CoefOri_cins", DataTypeEnum.adDouble, 27, 15 )
			End Get
		End Property
		Public Shared ReadOnly Property Preco_cins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Preco_cins", DataTypeEnum.adDouble, 27, 15 )
			End Get
		End Property
		Public Shared ReadOnly Property Anexos_Cins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Cins", SqlDbType.TinyInt, 0 )
			End Get
		End Property
		Public Shared ReadOnly Property EmpresaI_Cins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaI_Cins", SqlDbType.SmallInt, 0 )
			End Get
		End Property
		Public Shared ReadOnly Property PrecoSaldo_Cins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PrecoSaldo_Cins", DataTypeEnum.adDouble, 27, 15 )
			End Get
		End Property
		Public Shared ReadOnly Property PrecoRealizado_Cins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PrecoRealizado_Cins", DataTypeEnum.adDouble, 27, 15 )
			End Get
		End Property
		Public Shared ReadOnly Property ValorComp_cins() As Parameter
			Get
				' The three Valor columns use 18 and 6 where the other Double columns use 27 and
				' 15.
				Return UAUADODBUtil.CriaADODBAParameter("@ValorComp_cins", DataTypeEnum.adDouble, 18, 6 )
			End Get
		End Property
		Public Shared ReadOnly Property ValorAjuste_Cins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorAjuste_Cins", DataTypeEnum.adDouble, 18, 6 )
			End Get
		End Property
		Public Shared ReadOnly Property ValorEstorno_Cins() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorEstorno_Cins", DataTypeEnum.adDouble, 18, 6 )
			End Get
		End Property

	End Class
	''' <summary>
	''' ColumnNames is marked ComVisible(false), so this COM class exposes the same strings as
	''' instance properties. ColumnNamesCOM returns one cached instance of it.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> Public Class CompInsColumnNames

		Public ReadOnly Property Empresa_cins() As String
			Get
				Return ColumnNames.Empresa_cins
			End Get
		End Property
		Public ReadOnly Property Obra_cins() As String
			Get
				Return ColumnNames.Obra_cins
			End Get
		End Property
		Public ReadOnly Property Item_cins() As String
			Get
				Return ColumnNames.Item_cins
			End Get
		End Property
		Public ReadOnly Property Mes_cins() As String
			Get
				Return ColumnNames.Mes_cins
			End Get
		End Property
		Public ReadOnly Property Comp_cins() As String
			Get
				Return ColumnNames.Comp_cins
			End Get
		End Property
		Public ReadOnly Property Prod_cins() As String
			Get
				Return ColumnNames.Prod_cins
			End Get
		End Property
		Public ReadOnly Property Contrato_cins() As String
			Get
				Return ColumnNames.Contrato_cins
			End Get
		End Property
		Public ReadOnly Property Ins_cins() As String
			Get
				Return ColumnNames.Ins_cins
			End Get
		End Property
		Public ReadOnly Property Coef_cins() As String
			Get
				Return ColumnNames.Coef_cins
			End Get
		End Property
		Public ReadOnly Property CoefOri_cins() As String
			Get
				Return ColumnNames.CoefOri_cins
			End Get
		End Property
		Public ReadOnly Property Preco_cins() As String
			Get
				Return ColumnNames.Preco_cins
			End Get
		End Property
		Public ReadOnly Property Anexos_Cins() As String
			Get
				Return ColumnNames.Anexos_Cins
			End Get
		End Property
		Public ReadOnly Property EmpresaI_Cins() As String
			Get
				Return ColumnNames.EmpresaI_Cins
			End Get
		End Property
		Public ReadOnly Property PrecoSaldo_Cins() As String
			Get
				Return ColumnNames.PrecoSaldo_Cins
			End Get
		End Property
		Public ReadOnly Property PrecoRealizado_Cins() As String
			Get
				Return ColumnNames.PrecoRealizado_Cins
			End Get
		End Property
		Public ReadOnly Property ValorComp_cins() As String
			Get
				Return ColumnNames.ValorComp_cins
			End Get
		End Property
		Public ReadOnly Property ValorAjuste_Cins() As String
			Get
				Return ColumnNames.ValorAjuste_Cins
			End Get
		End Property
		Public ReadOnly Property ValorEstorno_Cins() As String
			Get
				Return ColumnNames.ValorEstorno_Cins
			End Get
		End Property

	End Class
	''' <summary>
	''' Column name constants used by GetField, IsColumnNull, SetColumnNull, the where, aggregate
	''' and join builders, and as keys in JoinConditions. Each value must match both the table
	''' column and its parameter name without "@".
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> Public Class ColumnNames

		Public Const Empresa_cins As String = "Empresa_cins"
		Public Const Obra_cins As String = "Obra_cins"
		Public Const Item_cins As String = "Item_cins"
		Public Const Mes_cins As String = "Mes_cins"
		Public Const Comp_cins As String = "Comp_cins"
		Public Const Prod_cins As String = "Prod_cins"
		Public Const Contrato_cins As String = "Contrato_cins"
		Public Const Ins_cins As String = "Ins_cins"
		Public Const Coef_cins As String = "Coef_cins"
		Public Const CoefOri_cins As String = "CoefOri_cins"
		Public Const Preco_cins As String = "Preco_cins"
		Public Const Anexos_Cins As String = "Anexos_Cins"
		Public Const EmpresaI_Cins As String = "EmpresaI_Cins"
		Public Const PrecoSaldo_Cins As String = "PrecoSaldo_Cins"
		Public Const PrecoRealizado_Cins As String = "PrecoRealizado_Cins"
		Public Const ValorComp_cins As String = "ValorComp_cins"
		Public Const ValorAjuste_Cins As String = "ValorAjuste_Cins"
		Public Const ValorEstorno_Cins As String = "ValorEstorno_Cins"


		Public Sub New()
		End Sub
	End Class

	''' <summary>
	''' Holds one Field slot per column, and the typed properties pass these slots to GetField. The
	''' entity keeps a single instance of it in the fields member.
	''' </summary>
	Private Class MyFields
   
		Private _Empresa_cins As Field 
		Private _Obra_cins As Field 
		Private _Item_cins As Field 
		Private _Mes_cins As Field 
		Private _Comp_cins As Field 
		Private _Prod_cins As Field 
		Private _Contrato_cins As Field 
		Private _Ins_cins As Field 
		Private _Coef_cins As Field 
		Private _CoefOri_cins As Field 
		Private _Preco_cins As Field 
		Private _Anexos_Cins As Field 
		Private _EmpresaI_Cins As Field 
		Private _PrecoSaldo_Cins As Field 
		Private _PrecoRealizado_Cins As Field 
		Private _ValorComp_cins As Field 
		Private _ValorAjuste_Cins As Field 
		Private _ValorEstorno_Cins As Field

		Public Property Empresa_cins() As Field
			Get
				Return Me._Empresa_cins
			End Get
			Set
				Me._Empresa_cins = value
			End Set
		End Property
		Public Property Obra_cins() As Field
			Get
				Return Me._Obra_cins
			End Get
			Set
				Me._Obra_cins = value
			End Set
		End Property
		Public Property Item_cins() As Field
			Get
				Return Me._Item_cins
			End Get
			Set
				Me._Item_cins = value
			End Set
		End Property
		Public Property Mes_cins() As Field
			Get
				Return Me._Mes_cins
			End Get
			Set
				Me._Mes_cins = value
			End Set
		End Property
		Public Property Comp_cins() As Field
			Get
				Return Me._Comp_cins
			End Get
			Set
				Me._Comp_cins = value
			End Set
		End Property
		Public Property Prod_cins() As Field
			Get
				Return Me._Prod_cins
			End Get
			Set
				Me._Prod_cins = value
			End Set
		End Property
		Public Property Contrato_cins() As Field
			Get
				Return Me._Contrato_cins
			End Get
			Set
				Me._Contrato_cins = value
			End Set
		End Property
		Public Property Ins_cins() As Field
			Get
				Return Me._Ins_cins
			End Get
			Set
				Me._Ins_cins = value
			End Set
		End Property
		Public Property Coef_cins() As Field
			Get
				Return Me._Coef_cins
			End Get
			Set
				Me._Coef_cins = value
			End Set
		End Property
		Public Property CoefOri_cins() As Field
			Get
				Return Me._CoefOri_cins
			End Get
			Set
				Me._CoefOri_cins = value
			End Set
		End Property
		Public Property Preco_cins() As Field
			Get
				Return Me._Preco_cins
			End Get
			Set
				Me._Preco_cins = value
			End Set
		End Property
		Public Property Anexos_Cins() As Field
			Get
				Return Me._Anexos_Cins
			End Get
			Set
				Me._Anexos_Cins = value
			End Set
		End Property
		Public Property EmpresaI_Cins() As Field
			Get
				Return Me._EmpresaI_Cins
			End Get
			Set
				Me._EmpresaI_Cins = value
			End Set
		End Property
		Public Property PrecoSaldo_Cins() As Field
			Get
				Return Me._PrecoSaldo_Cins
			End Get
			Set
				Me._PrecoSaldo_Cins = value
			End Set
		End Property
		Public Property PrecoRealizado_Cins() As Field
			Get
				Return Me._PrecoRealizado_Cins
			End Get
			Set
				Me._PrecoRealizado_Cins = value
			End Set
		End Property
		Public Property ValorComp_cins() As Field
			Get
				Return Me._ValorComp_cins
			End Get
			Set
				Me._ValorComp_cins = value
			End Set
		End Property
		Public Property ValorAjuste_Cins() As Field
			Get
				Return Me._ValorAjuste_Cins
			End Get
			Set
				Me._ValorAjuste_Cins = value
			End Set
		End Property
		Public Property ValorEstorno_Cins() As Field
			Get
				Return Me._ValorEstorno_Cins
			End Get
			Set
				Me._ValorEstorno_Cins = value
			End Set
		End Property

	End Class

	#Region "CompIns.Joins Proxy"
	''' <summary>
	''' Typed view over the base joins list. Looking up a known alias wraps its JoinParameter, and
	''' an unknown alias returns Nothing.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> Public Class JoinsProxy
		Inherits ListJoinsParameter
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			If MyBase.Contains(JoinedAlias) Then
				' Each lookup builds a new JoinClause, so its per-column cache starts empty. The
				' conditions themselves persist in the wrapped JoinParameter.
				Return New JoinClause(MyBase.Item(JoinedAlias))
			End If
			Return Nothing
		End Get
		End Property
	End Class
	#End Region

	''' <summary>
	''' Created with the entity and never replaced, so every typed property uses the same slots.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Stays Nothing until Where is first read, and then holds the one clause for this entity.
	''' </summary>
	Private _whereClause As WhereClause = nothing
	Private _aggregateClause As AggregateClause = nothing
	''' <summary>
	''' Stays Nothing until Joins is first read. That first read also passes the proxy to the base
	''' Query.
	''' </summary>
	Private _joins As JoinsProxy = nothing
	''' <summary>
	''' Filled by ColumnNamesCOM on its first call.
	''' </summary>
	Private iw As CompInsColumnNames

End Class
