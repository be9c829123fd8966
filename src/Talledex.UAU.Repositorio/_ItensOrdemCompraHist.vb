' Maps the ItensOrdemCompraHist table onto a recordset-backed entity. Typed properties read and
' write the current row, and the s_ properties expose the same columns as text, with empty text
' standing for NULL. LoadAll and LoadByPrimaryKey build SQL for the base LoadFromSql. The base
' class gets its insert, update and delete commands from the three overridden Get...Command
' methods, which take their ADO parameters from the nested Parameters class. AddNew, Insert and
' Alter validate an info object before writing. The Where, Aggregate and Joins builders are
' created lazily and register conditions on the base Query until they are reset.
Imports System.Text
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Não é recomendado colocar lógica neste arquivo, este arquivo pode ser regerado.
''' Coloque seus métodos na classe ItensOrdemCompraHist no arquivo ItensOrdemCompraHist.vb
''' </summary>
Public MustInherit Class _ItensOrdemCompraHist
	Inherits SqlClientEntity	
	''' <summary>
	''' QuerySource is the table name used by every SQL string built here and by the where builders,
	''' so it is set before any load or command runs.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "ItensOrdemCompraHist"
	End Sub

	''' <summary>
	''' This overload only defers to the base; the overload taking an info object further down is
	''' the one that validates and fills the fields.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew
					
	End Sub
	
	''' <summary>
	''' Loads every row of the table; the statement has no placeholders, so Nothing is passed as the
	''' parameter dictionary.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim parms As ListDictionary = Nothing
		
	
		' The table name is concatenated without brackets here, while LoadByPrimaryKey and the
		' insert and delete commands wrap it in brackets.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, UAUADODB.CommandTypeEnum.adCmdText)
	End Function
	
	''' <summary>
	''' The arguments come in alphabetical column order, the same order as GetPrimaryKeyFields,
	''' while the parameters are added below in table order; callers pass values by this signature's
	''' order.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey( _
		ByVal CodInsumo_IocH As String, _
		ByVal Empresa_IocH As Int16, _
		ByVal Item_IocH As Int32, _
		ByVal NumeroOC_IocH As Int32, _
		ByVal Num_IocH As Byte, _
		ByVal Obra_IocH As String) As Boolean
		
	
		' Each ADO parameter from the Parameters class is paired with its value, and the
		' dictionary is handed both to CriaDeclaracaoParametros and to LoadFromSql.
		Dim parms As ListDictionary = New ListDictionary()  
		Dim wherePrimaryKey As String = ""
		
		
		' The order Empresa, Obra, NumeroOC, Item, CodInsumo, Num is the same order that
		' GetDeleteCommand and CreateParameters use for the key columns.
		parms.Add(_ItensOrdemCompraHist.Parameters.Empresa_IocH,Empresa_IocH)  
		
		parms.Add(_ItensOrdemCompraHist.Parameters.Obra_IocH,Obra_IocH)  
		
		parms.Add(_ItensOrdemCompraHist.Parameters.NumeroOC_IocH,NumeroOC_IocH)  
		
		parms.Add(_ItensOrdemCompraHist.Parameters.Item_IocH,Item_IocH)  
		
		parms.Add(_ItensOrdemCompraHist.Parameters.CodInsumo_IocH,CodInsumo_IocH)  
		
		parms.Add(_ItensOrdemCompraHist.Parameters.Num_IocH,Num_IocH)  
		
			
		' The command starts with whatever text CriaDeclaracaoParametros builds from the parameter
		' dictionary, and the SELECT is appended after it.
		Dim SQLcmd as string = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		
		' wherePrimaryKey is still empty at this point, so SQLcmd ends in "WHERE ". The key
		' condition is attached only in the return line, after GetWherePrimaryKey has filled the
		' variable. Any reordering must still append the condition exactly once.
		SQLcmd &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
		wherePrimaryKey = MyBase.GetWherePrimaryKey()
		
		' The final text is the parameter prefix, then "SELECT * FROM [ItensOrdemCompraHist] WHERE
		' ", then the base class's primary-key condition.
		Return MyBase.LoadFromSql(SQLcmd & wherePrimaryKey, parms, UAUADODB.CommandTypeEnum.adCmdText)
	End Function 
	
	''' <summary>
	''' Created on the first ColumnNamesCOM call and returned on every later call for this entity.
	''' </summary>
	Private zi As ItensOrdemCompraHistColumnNames
	''' <summary>
	''' Returns one shared ItensOrdemCompraHistColumnNames per entity instance rather than a new
	''' object per call.
	''' </summary>
	Public Function ColumnNamesCOM() As ItensOrdemCompraHistColumnNames
		if (zi is Nothing) Then
			zi = new ItensOrdemCompraHistColumnNames()
		End If
		
		return zi			
	End Function
	
	''' <summary>
	''' Maps to ItensOrdemCompraHist.Empresa_IocH
	''' </summary>
	Public Overridable Property Empresa_IocH As Int16
		Get
			' Every typed property resolves its column through GetField, passing the column's slot
			' in the fields holder together with the column name. Getter and setter use the same
			' pair, so both act on the recordset's current row.
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_IocH, "Empresa_IocH"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_IocH, "Empresa_IocH"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to ItensOrdemCompraHist.Obra_IocH
	''' </summary>
	Public Overridable Property Obra_IocH As String
		Get
			' String column; the matching parameter is VarChar of size 5, and this setter does not
			' check the length itself.
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_IocH, "Obra_IocH"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Obra_IocH, "Obra_IocH"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to ItensOrdemCompraHist.NumeroOC_IocH
	''' </summary>
	Public Overridable Property NumeroOC_IocH As Int32
		Get
			' Int32 column, paired with an Int parameter.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumeroOC_IocH, "NumeroOC_IocH"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumeroOC_IocH, "NumeroOC_IocH"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to ItensOrdemCompraHist.Item_IocH
	''' </summary>
	Public Overridable Property Item_IocH As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Item_IocH, "Item_IocH"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Item_IocH, "Item_IocH"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to ItensOrdemCompraHist.CodInsumo_IocH
	''' </summary>
	Public Overridable Property CodInsumo_IocH As String
		Get
			' String column whose matching parameter is VarChar of size 10.
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodInsumo_IocH, "CodInsumo_IocH"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CodInsumo_IocH, "CodInsumo_IocH"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to ItensOrdemCompraHist.Num_IocH
	''' </summary>
	Public Overridable Property Num_IocH As Byte
		Get
			' Declared as Byte, so only values from 0 to 255 can be passed in; the matching
			' parameter is TinyInt.
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Num_IocH, "Num_IocH"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Num_IocH, "Num_IocH"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to ItensOrdemCompraHist.Preco_IocH
	''' </summary>
	Public Overridable Property Preco_IocH As Double
		Get
			' Read as Double, matching the adDouble type given to the Preco_IocH parameter.
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.Preco_IocH, "Preco_IocH"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.Preco_IocH, "Preco_IocH"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to ItensOrdemCompraHist.UsrCad_IocH
	''' </summary>
	Public Overridable Property UsrCad_IocH As String
		Get
			' String column whose matching parameter is VarChar of size 8.
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_IocH, "UsrCad_IocH"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_IocH, "UsrCad_IocH"), Value)
		End Set
	End Property

	''' <summary>
	''' Maps to ItensOrdemCompraHist.DataCad_IocH
	''' </summary>
	Public Overridable Property DataCad_IocH As DateTime
		Get
			' DateTime column; ValidaDadosNotNull compares the info object's copy of this value
			' against a midnight literal.
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_IocH, "DataCad_IocH"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_IocH, "DataCad_IocH"), Value)
		End Set
	End Property


	''' <summary>
	''' Maps to ItensOrdemCompraHist.Empresa_IocH
	''' </summary>
	Public Overridable Property s_Empresa_IocH As String
		Get
			' NULL is tested first, so a NULL column yields String.Empty and never reaches the
			' numeric-to-text conversion.
			If Me.IsColumnNull("Empresa_IocH") Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(MyBase.GetField(Me.fields.Empresa_IocH, "Empresa_IocH"))
			End If
		End Get
		Set(ByVal Value As String)
			' Empty text is the NULL marker: assigning "" sets the column to NULL. Any other text
			' is converted by SetShortAsString and written through the typed Empresa_IocH
			' property, so it takes the same field path as a typed assignment.
			If String.Empty = value then
				Me.SetColumnNull("Empresa_IocH")
			Else
				Me.Empresa_IocH = Me.SetShortAsString(Value)	
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to ItensOrdemCompraHist.Obra_IocH
	''' </summary>
	Public Overridable Property s_Obra_IocH As String
		Get
			' For string columns, a stored NULL and an empty string both come back as String.Empty
			' through this property.
			If Me.IsColumnNull("Obra_IocH") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(Me.fields.Obra_IocH, "Obra_IocH"))
			End If
		End Get
		Set(ByVal Value As String)
			' An empty string can't be stored as such through this setter; it always becomes NULL.
			If String.Empty = value then
				Me.SetColumnNull("Obra_IocH")
			Else
				Me.Obra_IocH = Me.SetStringAsString(Value)	
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to ItensOrdemCompraHist.NumeroOC_IocH
	''' </summary>
	Public Overridable Property s_NumeroOC_IocH As String
		Get
			If Me.IsColumnNull("NumeroOC_IocH") Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(MyBase.GetField(Me.fields.NumeroOC_IocH, "NumeroOC_IocH"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value then
				Me.SetColumnNull("NumeroOC_IocH")
			Else
				' Text is converted by SetIntegerAsString before it reaches the Int32 property, so
				' text that doesn't convert fails at that step, before any field is written.
				Me.NumeroOC_IocH = Me.SetIntegerAsString(Value)	
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to ItensOrdemCompraHist.Item_IocH
	''' </summary>
	Public Overridable Property s_Item_IocH As String
		Get
			If Me.IsColumnNull("Item_IocH") Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(MyBase.GetField(Me.fields.Item_IocH, "Item_IocH"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value then
				Me.SetColumnNull("Item_IocH")
			Else
				Me.Item_IocH = Me.SetIntegerAsString(Value)	
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to ItensOrdemCompraHist.CodInsumo_IocH
	''' </summary>
	Public Overridable Property s_CodInsumo_IocH As String
		Get
			If Me.IsColumnNull("CodInsumo_IocH") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(Me.fields.CodInsumo_IocH, "CodInsumo_IocH"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value then
				Me.SetColumnNull("CodInsumo_IocH")
			Else
				Me.CodInsumo_IocH = Me.SetStringAsString(Value)	
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to ItensOrdemCompraHist.Num_IocH
	''' </summary>
	Public Overridable Property s_Num_IocH As String
		Get
			If Me.IsColumnNull("Num_IocH") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(MyBase.GetField(Me.fields.Num_IocH, "Num_IocH"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value then
				Me.SetColumnNull("Num_IocH")
			Else
				' The text goes through SetByteAsString and then the Byte property, so the stored
				' value stays within the Byte range.
				Me.Num_IocH = Me.SetByteAsString(Value)	
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to ItensOrdemCompraHist.Preco_IocH
	''' </summary>
	Public Overridable Property s_Preco_IocH As String
		Get
			If Me.IsColumnNull("Preco_IocH") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(MyBase.GetField(Me.fields.Preco_IocH, "Preco_IocH"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value then
				Me.SetColumnNull("Preco_IocH")
			Else
				' The text is converted by SetDoubleAsString before it is assigned to Preco_IocH.
				Me.Preco_IocH = Me.SetDoubleAsString(Value)	
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to ItensOrdemCompraHist.UsrCad_IocH
	''' </summary>
	Public Overridable Property s_UsrCad_IocH As String
		Get
			If Me.IsColumnNull("UsrCad_IocH") Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_IocH, "UsrCad_IocH"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value then
				Me.SetColumnNull("UsrCad_IocH")
			Else
				Me.UsrCad_IocH = Me.SetStringAsString(Value)	
			End If
		End Set
	End Property

	''' <summary>
	''' Maps to ItensOrdemCompraHist.DataCad_IocH
	''' </summary>
	Public Overridable Property s_DataCad_IocH As String
		Get
			If Me.IsColumnNull("DataCad_IocH") Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_IocH, "DataCad_IocH"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value then
				Me.SetColumnNull("DataCad_IocH")
			Else
				' The text is converted by SetDateTimeAsString and then written through
				' DataCad_IocH; empty text makes the date NULL instead.
				Me.DataCad_IocH = Me.SetDateTimeAsString(Value)	
			End If
		End Set
	End Property
		

	''' <summary>
	''' Created on the first read of Where and kept for the entity's lifetime, so its cached
	''' WhereParameter objects survive between reads.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Every read returns the same WhereClause, which is bound to this entity.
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
	''' Created on the first read of Aggregate and kept for the entity's lifetime, the same way as
	''' the where clause.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Every read returns the same AggregateClause, which is bound to this entity.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = new AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property
	
	''' <summary>
	''' The INSERT is derived from the command's own parameters: each name loses its "@" to become a
	''' bracketed column, and each parameter adds one "?" placeholder, so columns and placeholders
	''' line up in CreateParameters order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
	
		Dim cmd As Command = New CommandClass()
		Dim colNames As StringBuilder = New StringBuilder()
		Dim colValues As StringBuilder = New StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		Me.CreateParameters(cmd)
		

		' With the nine parameters, colNames becomes
		' "[Empresa_IocH],[Obra_IocH],…,[DataCad_IocH]," and colValues becomes
		' "?,?,?,?,?,?,?,?,?,", each with a trailing comma.
		For each oParam as UAUADODB.Parameter In cmd.Parameters
			colNames.Append("[")
			colNames.Append(oParam.Name.Replace("@", ""))
			colNames.Append("],")
			colValues.Append("?,")
		Next
		
		' ToString(0, Length - 1) drops the trailing comma; for example "?,?," of length 4 becomes
		' "?,?". CreateParameters always appends nine parameters, so neither builder is empty
		' here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, colNames.ToString(0, colNames.Length - 1), colValues.ToString(0, colValues.Length - 1))
		Return cmd			

	
	End Function
	
	''' <summary>
	''' The update command carries the same nine parameters in the same order as the insert; its SQL
	''' text comes from the base GetSQLUpdate, built from that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		
		Dim cmd As Command = New CommandClass()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)
			
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
			
		return cmd
	End Function
	
	''' <summary>
	''' The delete command carries only the six key parameters, appended in the same order that
	''' LoadByPrimaryKey fills its dictionary.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim wherePrimaryKey As StringBuilder = New StringBuilder()
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		cmd.Parameters.Append(_ItensOrdemCompraHist.Parameters.Empresa_IocH)
		
		cmd.Parameters.Append(_ItensOrdemCompraHist.Parameters.Obra_IocH)
		
		cmd.Parameters.Append(_ItensOrdemCompraHist.Parameters.NumeroOC_IocH)
		
		cmd.Parameters.Append(_ItensOrdemCompraHist.Parameters.Item_IocH)
		
		cmd.Parameters.Append(_ItensOrdemCompraHist.Parameters.CodInsumo_IocH)
		
		cmd.Parameters.Append(_ItensOrdemCompraHist.Parameters.Num_IocH)
		
		
		' The text starts with what CriaDeclaracaoParametros builds from the command, and then the
		' DELETE for the bracketed table is appended with the base class's primary-key condition.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey() 
		
		Return cmd
	End Function
	
	''' <summary>
	''' Appends all nine column parameters in table order. The insert command depends on this order
	''' because its column list and placeholders come from iterating these parameters.
	''' </summary>
	Private Sub CreateParameters(cmd As Command)
		
					
		cmd.Parameters.Append(_ItensOrdemCompraHist.Parameters.Empresa_IocH)
					
		cmd.Parameters.Append(_ItensOrdemCompraHist.Parameters.Obra_IocH)
					
		cmd.Parameters.Append(_ItensOrdemCompraHist.Parameters.NumeroOC_IocH)
					
		cmd.Parameters.Append(_ItensOrdemCompraHist.Parameters.Item_IocH)
					
		cmd.Parameters.Append(_ItensOrdemCompraHist.Parameters.CodInsumo_IocH)
					
		cmd.Parameters.Append(_ItensOrdemCompraHist.Parameters.Num_IocH)
					
		cmd.Parameters.Append(_ItensOrdemCompraHist.Parameters.Preco_IocH)
					
		cmd.Parameters.Append(_ItensOrdemCompraHist.Parameters.UsrCad_IocH)
					
		cmd.Parameters.Append(_ItensOrdemCompraHist.Parameters.DataCad_IocH)
							
	End Sub
	
	
	''' <summary>	
	''' Retorna a primary key da tabela em um array de strings
	''' </summary>
	'''<remarks>
	'''A ordem das colunas esta em ordem alfabética e não é a ordem real da chave, cuidar se você usa isso para concatenar com o uso de WHERE util.
	'''Para pegar um WhereParameterCollection com as colunas da PK já setadas, use o método GetPrimaryKeyWhereParameters() 
	'''</remarks>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' The same six columns, in the same order, as the arguments of LoadByPrimaryKey and both
		' Delete overloads.
		return new String () {	"CodInsumo_IocH", "Empresa_IocH", "Item_IocH", "NumeroOC_IocH", "Num_IocH", "Obra_IocH"	 }
	End Function

	'''<summary>
	'''	Traz o recordset para o registro [Index]
	'''</summary>
	public Overloads Sub Item(Index As Int32) 
		' An Index at or past RowCount moves RowCount - 1 times after Rewind, which leaves
		' the cursor on the last row. For example, with 3 rows and Index 5 there are two
		' MoveNext calls, so the cursor sits on row 2.
		If Index >= RowCount Then	
			Rewind()
			' n = RowCount - 2 makes the loop run RowCount - 1 times; with a single row n is -1
			' and the loop body never runs.
			Dim n As Int32 = RowCount -2
			Dim i As Int32
			For i = 0 To n
			   MoveNext()
			Next				
		
		Elseif Index <= 0 Then
			' Index 0 or any negative Index leaves the cursor on the first row.
			Rewind()
		
		Else
			
			' For 0 < Index < RowCount the loop runs Index times, with i from 0 to Index - 1. For
			' example, Index 2 makes two MoveNext calls and lands on zero-based row 2.
			Dim n As Int32= index -1
			Dim i As Int32
			
			Rewind() 
			For i = 0 To n
			    MoveNext()
			Next
		end if			
	End sub
	
	''' <summary>
	''' Created on the first read of Joins and registered once with the base Query.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' SetJoins runs only when the proxy is first created, so later reads keep returning
			' the proxy instance that Query received.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			
			Return _joins
		End Get
	End Property
	
	''' <summary>	
	''' Valida dados do objeto
	''' </summary>
	Private Sub ValidaDados(ByVal objItensOrdemCompraHistInfo As ItensOrdemCompraHistInfo)
		' Only delegates to the not-null check; any exception reaches the caller unchanged.
		Try
			ValidaDadosNotNull(objItensOrdemCompraHistInfo)
		Catch e As Exception
			Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE(ByVal CodInsumo_IocH As String, ByVal Empresa_IocH As Int16, ByVal Item_IocH As Int32, ByVal NumeroOC_IocH As Int32, ByVal Num_IocH As Byte, ByVal Obra_IocH As String)
		Try								
		Catch e As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Collects the name of every missing field into one comma-separated message and throws a
	''' single ExceptionValoresInvalidos, so the caller learns every missing field at once. The only
	''' fields checked are Obra, CodInsumo, UsrCad and the date.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objItensOrdemCompraHistInfo As ItensOrdemCompraHistInfo)
		Dim strMensagem As String = ""
		Try
			' IsNothing flags a Nothing string; an empty string is not flagged here.
			If IsNothing(objItensOrdemCompraHistInfo.Obra_IocH)  Then
				strMensagem = strMensagem + "Obra_IocH,"
			End If
			If IsNothing(objItensOrdemCompraHistInfo.CodInsumo_IocH)  Then
				strMensagem = strMensagem + "CodInsumo_IocH,"
			End If
			If IsNothing(objItensOrdemCompraHistInfo.UsrCad_IocH)  Then
				strMensagem = strMensagem + "UsrCad_IocH,"
			End If
			' The date counts as missing when it compares equal to this midnight literal given as
			' text.
			If objItensOrdemCompraHistInfo.DataCad_IocH = "#12:00:00 AM#" Then
				strMensagem = strMensagem + "DataCad_IocH,"
			End If
			' For example, with Obra_IocH and UsrCad_IocH both Nothing, the message is
			' "Obra_IocH,UsrCad_IocH,", trailing comma included.
			If strMensagem <> "" Then
				Throw New ExceptionValoresInvalidos("", strMensagem)
			End If		
		Catch e As Exception
			Throw
		End Try
				
	End Sub
	
	''' <summary>
	''' Adiciona um objeto ItensOrdemCompraHist
	''' </summary>
	Public Overloads Sub AddNew(ByVal objItensOrdemCompraHistInfo As ItensOrdemCompraHistInfo)
		Try
			' Validation runs before the cursor moves or a row is added, so a failed check leaves
			' the recordset as it was.
			ValidaDados(objItensOrdemCompraHistInfo)
			'Utiliza o pk para encontrar a linha, se não achar, inclui uma linha nova.
			If (Me.RowCount <> 0) Then
				' FindByPrimaryKey positions the cursor; when a row matches, the assignments below
				' overwrite it instead of adding a second row with the same key.
				MyBase.FindByPrimaryKey(objItensOrdemCompraHistInfo)
				If (Me.DefaultView.EOF) Then
					MyBase.AddNew()
				End If
			Else
				' An empty recordset always gets a new row, with no search.
				MyBase.AddNew()
			End If				
			
			' All nine fields, keys included, are copied onto the current row, which is either the
			' row found by key or the newly added one.
			Me.Empresa_IocH = objItensOrdemCompraHistInfo.Empresa_IocH
			Me.Obra_IocH = objItensOrdemCompraHistInfo.Obra_IocH
			Me.NumeroOC_IocH = objItensOrdemCompraHistInfo.NumeroOC_IocH
			Me.Item_IocH = objItensOrdemCompraHistInfo.Item_IocH
			Me.CodInsumo_IocH = objItensOrdemCompraHistInfo.CodInsumo_IocH
			Me.Num_IocH = objItensOrdemCompraHistInfo.Num_IocH
			Me.Preco_IocH = objItensOrdemCompraHistInfo.Preco_IocH
			Me.UsrCad_IocH = objItensOrdemCompraHistInfo.UsrCad_IocH
			Me.DataCad_IocH = objItensOrdemCompraHistInfo.DataCad_IocH
			
		Catch e As Exception
			THROW
		End Try		
	End Sub
	
	''' <summary>	
	''' Adiciona um objeto ItensOrdemCompraHist
	''' </summary>
	Public Sub Insert(ByVal objItensOrdemCompraHistInfo As ItensOrdemCompraHistInfo)
		Try
			' Validates and then hands the whole info object to the base Insert; unlike AddNew,
			' this method does not move or change the loaded recordset itself.
			ValidaDados(objItensOrdemCompraHistInfo)
			MyBase.Insert(objItensOrdemCompraHistInfo)
		Catch e As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>	
	''' Atera um objeto ItensOrdemCompraHist
	''' </summary>
	Public Sub Alter(ByVal objItensOrdemCompraHistInfo As ItensOrdemCompraHistInfo)
		Try
			' Applies the same validation as Insert, then passes the info object to the base
			' Alter.
			ValidaDados(objItensOrdemCompraHistInfo)
			MyBase.Alter(objItensOrdemCompraHistInfo)
		Catch e As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>	
	''' Apaga um objeto ItensOrdemCompraHist
	''' </summary>
	Public Sub Delete(
				ByVal CodInsumo_IocH As String,
				ByVal Empresa_IocH As Int16,
				ByVal Item_IocH As Int32,
				ByVal NumeroOC_IocH As Int32,
				ByVal Num_IocH As Byte,
				ByVal Obra_IocH As String)
		Try
			ValidaDELETE(CodInsumo_IocH, Empresa_IocH, Item_IocH, NumeroOC_IocH, Num_IocH, Obra_IocH)
			' Only the six key fields are set on this info object; the other fields keep their
			' defaults before it goes to the info-object overload.
			Dim objItensOrdemCompraHistInfo as ItensOrdemCompraHistInfo = new ItensOrdemCompraHistInfo()
			
			objItensOrdemCompraHistInfo.Empresa_IocH = Empresa_IocH
			objItensOrdemCompraHistInfo.Obra_IocH = Obra_IocH
			objItensOrdemCompraHistInfo.NumeroOC_IocH = NumeroOC_IocH
			objItensOrdemCompraHistInfo.Item_IocH = Item_IocH
			objItensOrdemCompraHistInfo.CodInsumo_IocH = CodInsumo_IocH
			objItensOrdemCompraHistInfo.Num_IocH = Num_IocH
			
			Delete(objItensOrdemCompraHistInfo)							
		Catch e As Exception
			Throw
		End Try
	
	End Sub

	''' <summary>	
	''' Apaga um objeto ItensOrdemCompraHist
	''' </summary>
	Public Sub Delete(ByVal objItensOrdemCompraHistInfo As ItensOrdemCompraHistInfo)	
		Dim objItensOrdemCompraHist As New ItensOrdemCompraHist()	
		Try
			ValidaDELETE(objItensOrdemCompraHistInfo.CodInsumo_IocH, objItensOrdemCompraHistInfo.Empresa_IocH, objItensOrdemCompraHistInfo.Item_IocH, objItensOrdemCompraHistInfo.NumeroOC_IocH, objItensOrdemCompraHistInfo.Num_IocH, objItensOrdemCompraHistInfo.Obra_IocH)
			' The base Delete runs first; everything after it only removes the matching row from
			' this entity's loaded rows. With no rows loaded there is nothing to remove, so the
			' method returns.
			MyBase.Delete(objItensOrdemCompraHistInfo)
			If Me.RowCount = 0 Then	
				Exit Sub
			End If
			' The position and filter are saved because FindByPrimaryKey moves the cursor; the
			' restore below puts the caller back where it was.
			MyBase.ArmazenarPosicaoEFiltro()
			' aux carries only the six key values into FindByPrimaryKey.
			Dim aux As New ItensOrdemCompraHistInfo()		
			aux.Empresa_IocH = objItensOrdemCompraHistInfo.Empresa_IocH
			aux.Obra_IocH = objItensOrdemCompraHistInfo.Obra_IocH
			aux.NumeroOC_IocH = objItensOrdemCompraHistInfo.NumeroOC_IocH
			aux.Item_IocH = objItensOrdemCompraHistInfo.Item_IocH
			aux.CodInsumo_IocH = objItensOrdemCompraHistInfo.CodInsumo_IocH
			aux.Num_IocH = objItensOrdemCompraHistInfo.Num_IocH
			
			MyBase.FindByPrimaryKey(aux)
			If Not (Me.DefaultView.EOF) Then	
				' Removes the row that was found from the default view, and accepts that change
				' for the current row only (adAffectCurrent).
				Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)					
				Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)					
			End If
			' Runs on both the found and the not-found paths; an exception thrown earlier in the
			' Try skips it.
			MyBase.RestaurarPosicaoFiltro()
		Catch e As Exception
			THROW
		End Try
	End Sub
	
	''' <summary>	
	''' Pega os valores do registro para um objeto ItensOrdemCompraHist
	''' </summary>
	Public function GetInfoData() as ItensOrdemCompraHistInfo
		Dim aReturn As New ItensOrdemCompraHistInfo()
		' With no current row (BOF or EOF, as in an empty recordset), every field of the returned
		' object keeps its default value instead of being read from a row.
		If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) then
			' Values are copied through the typed getters, so each field goes through the same
			' GetField path and conversion as a direct property read.
			aReturn.Empresa_IocH = Me.Empresa_IocH
			aReturn.Obra_IocH = Me.Obra_IocH
			aReturn.NumeroOC_IocH = Me.NumeroOC_IocH
			aReturn.Item_IocH = Me.Item_IocH
			aReturn.CodInsumo_IocH = Me.CodInsumo_IocH
			aReturn.Num_IocH = Me.Num_IocH
			aReturn.Preco_IocH = Me.Preco_IocH
			aReturn.UsrCad_IocH = Me.UsrCad_IocH
			aReturn.DataCad_IocH = Me.DataCad_IocH
		End If
		return aReturn
	End function
	
	''' <summary>
	''' Each property calls CriaADODBAParameter on every access. The "@" names here are stripped to
	''' get column names in GetInsertCommand and AddJoinCondition, so a name must equal its column
	''' with "@" prefixed.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class Parameters
					
		Public Shared ReadOnly Property Empresa_IocH As UAUADODB.Parameter
			Get
				' SmallInt matches the Int16 property, and size 0 is passed for this fixed-size
				' type.
				Return UAUADODBUtil.CriaADODBAParameter( "@Empresa_IocH", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

					
		Public Shared ReadOnly Property Obra_IocH As UAUADODB.Parameter
			Get
				' VarChar with size 5.
				Return UAUADODBUtil.CriaADODBAParameter( "@Obra_IocH", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

					
		Public Shared ReadOnly Property NumeroOC_IocH As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@NumeroOC_IocH", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

					
		Public Shared ReadOnly Property Item_IocH As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter( "@Item_IocH", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

					
		Public Shared ReadOnly Property CodInsumo_IocH As UAUADODB.Parameter
			Get
				' VarChar with size 10.
				Return UAUADODBUtil.CriaADODBAParameter( "@CodInsumo_IocH", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property

					
		Public Shared ReadOnly Property Num_IocH As UAUADODB.Parameter
			Get
				' TinyInt matches the Byte property.
				Return UAUADODBUtil.CriaADODBAParameter( "@Num_IocH", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

					
		Public Shared ReadOnly Property Preco_IocH As UAUADODB.Parameter
			Get
				' Unlike its siblings, this call passes an ADO DataTypeEnum value and two numbers,
				' 18 and 6, instead of a SqlDbType and a single size.
				Return UAUADODBUtil.CriaADODBAParameter( "@Preco_IocH",  UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

					
		Public Shared ReadOnly Property UsrCad_IocH As UAUADODB.Parameter
			Get
				' VarChar with size 8.
				Return UAUADODBUtil.CriaADODBAParameter( "@UsrCad_IocH", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

					
		Public Shared ReadOnly Property DataCad_IocH As UAUADODB.Parameter
			Get
				' DateTime with size 0, matching the DateTime property.
				Return UAUADODBUtil.CriaADODBAParameter( "@DataCad_IocH", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

				
	End Class
	''' <summary>
	''' Read-only properties that return each column's literal name, for callers that reach them
	''' through ColumnNamesCOM; the values match the ColumnNames constants.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class ItensOrdemCompraHistColumnNames
		Public Sub New()
			' Constructor padrão sem parametros para uso de COM
		End Sub
		
		Public readonly property Empresa_IocH As String
			Get
				return "Empresa_IocH"
			End Get
		End Property

		Public readonly property Obra_IocH As String
			Get
				return "Obra_IocH"
			End Get
		End Property

		Public readonly property NumeroOC_IocH As String
			Get
				return "NumeroOC_IocH"
			End Get
		End Property

		Public readonly property Item_IocH As String
			Get
				return "Item_IocH"
			End Get
		End Property

		Public readonly property CodInsumo_IocH As String
			Get
				return "CodInsumo_IocH"
			End Get
		End Property

		Public readonly property Num_IocH As String
			Get
				return "Num_IocH"
			End Get
		End Property

		Public readonly property Preco_IocH As String
			Get
				return "Preco_IocH"
			End Get
		End Property

		Public readonly property UsrCad_IocH As String
			Get
				return "UsrCad_IocH"
			End Get
		End Property

		Public readonly property DataCad_IocH As String
			Get
				return "DataCad_IocH"
			End Get
		End Property

	End Class
	''' <summary>
	''' The constants that the where, aggregate and join builders below use as column names.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public class ColumnNames

		Public Const Empresa_IocH As String = "Empresa_IocH"

		Public Const Obra_IocH As String = "Obra_IocH"

		Public Const NumeroOC_IocH As String = "NumeroOC_IocH"

		Public Const Item_IocH As String = "Item_IocH"

		Public Const CodInsumo_IocH As String = "CodInsumo_IocH"

		Public Const Num_IocH As String = "Num_IocH"

		Public Const Preco_IocH As String = "Preco_IocH"

		Public Const UsrCad_IocH As String = "UsrCad_IocH"

		Public Const DataCad_IocH As String = "DataCad_IocH"

	End Class
		
	''' <summary>
	''' One holder per entity; every typed property passes its slot from here to GetField.
	''' </summary>
	Private fields As New MyFields()
	
	''' <summary>
	''' Plain auto-properties, one UAUADODB.Field slot for each of the nine columns; within this
	''' file they are only read, to be passed to GetField.
	''' </summary>
	Private Class MyFields

		Public Sub New()
		End Sub

		Public Property Empresa_IocH As UAUADODB.Field

		Public Property Obra_IocH As UAUADODB.Field

		Public Property NumeroOC_IocH As UAUADODB.Field

		Public Property Item_IocH As UAUADODB.Field

		Public Property CodInsumo_IocH As UAUADODB.Field

		Public Property Num_IocH As UAUADODB.Field

		Public Property Preco_IocH As UAUADODB.Field

		Public Property UsrCad_IocH As UAUADODB.Field

		Public Property DataCad_IocH As UAUADODB.Field

	End Class
	''' <summary>
	''' Keeps the entity so the builders can reach its Query and QuerySource; the nine column
	''' properties cache the conditions they create.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public class WhereClause

		Public Sub New (entity As BusinessEntity)
			Me._entity = entity
		End Sub
			
		''' <summary>
		''' Created on first use and then shared by all the cached column properties.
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
		''' Each property read builds a new WhereParameter with the Equal operand and registers it
		''' on the entity's Query under QuerySource, so reading the same property twice adds two
		''' conditions.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>
		Public class TearOffWhereParameter

			Public Sub New(clause As WhereClause)
				Me._clause = clause
			End Sub
		

			Public ReadOnly Property Empresa_IocH() As WhereParameter
				Get
					' Column "Empresa_IocH" is paired with the Empresa_IocH parameter from the
					' Parameters class.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_IocH, _ItensOrdemCompraHist.Parameters.Empresa_IocH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Public ReadOnly Property Obra_IocH() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_IocH, _ItensOrdemCompraHist.Parameters.Obra_IocH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Public ReadOnly Property NumeroOC_IocH() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumeroOC_IocH, _ItensOrdemCompraHist.Parameters.NumeroOC_IocH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Public ReadOnly Property Item_IocH() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_IocH, _ItensOrdemCompraHist.Parameters.Item_IocH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Public ReadOnly Property CodInsumo_IocH() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodInsumo_IocH, _ItensOrdemCompraHist.Parameters.CodInsumo_IocH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Public ReadOnly Property Num_IocH() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_IocH, _ItensOrdemCompraHist.Parameters.Num_IocH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Public ReadOnly Property Preco_IocH() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Preco_IocH, _ItensOrdemCompraHist.Parameters.Preco_IocH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Public ReadOnly Property UsrCad_IocH() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_IocH, _ItensOrdemCompraHist.Parameters.UsrCad_IocH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Public ReadOnly Property DataCad_IocH() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_IocH, _ItensOrdemCompraHist.Parameters.DataCad_IocH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	
		''' <summary>
		''' Caches the first TearOff condition, so repeated reads of Where.Empresa_IocH register one
		''' condition only. To add a second condition on the same column, read TearOff directly.
		''' </summary>
		Public ReadOnly Property Empresa_IocH() As WhereParameter 
			Get
				If _Empresa_IocH_W Is Nothing Then
					_Empresa_IocH_W = TearOff.Empresa_IocH
				End If
				Return _Empresa_IocH_W
			End Get
		End Property

		Public ReadOnly Property Obra_IocH() As WhereParameter 
			Get
				If _Obra_IocH_W Is Nothing Then
					_Obra_IocH_W = TearOff.Obra_IocH
				End If
				Return _Obra_IocH_W
			End Get
		End Property

		Public ReadOnly Property NumeroOC_IocH() As WhereParameter 
			Get
				If _NumeroOC_IocH_W Is Nothing Then
					_NumeroOC_IocH_W = TearOff.NumeroOC_IocH
				End If
				Return _NumeroOC_IocH_W
			End Get
		End Property

		Public ReadOnly Property Item_IocH() As WhereParameter 
			Get
				If _Item_IocH_W Is Nothing Then
					_Item_IocH_W = TearOff.Item_IocH
				End If
				Return _Item_IocH_W
			End Get
		End Property

		Public ReadOnly Property CodInsumo_IocH() As WhereParameter 
			Get
				If _CodInsumo_IocH_W Is Nothing Then
					_CodInsumo_IocH_W = TearOff.CodInsumo_IocH
				End If
				Return _CodInsumo_IocH_W
			End Get
		End Property

		Public ReadOnly Property Num_IocH() As WhereParameter 
			Get
				If _Num_IocH_W Is Nothing Then
					_Num_IocH_W = TearOff.Num_IocH
				End If
				Return _Num_IocH_W
			End Get
		End Property

		Public ReadOnly Property Preco_IocH() As WhereParameter 
			Get
				If _Preco_IocH_W Is Nothing Then
					_Preco_IocH_W = TearOff.Preco_IocH
				End If
				Return _Preco_IocH_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_IocH() As WhereParameter 
			Get
				If _UsrCad_IocH_W Is Nothing Then
					_UsrCad_IocH_W = TearOff.UsrCad_IocH
				End If
				Return _UsrCad_IocH_W
			End Get
		End Property

		Public ReadOnly Property DataCad_IocH() As WhereParameter 
			Get
				If _DataCad_IocH_W Is Nothing Then
					_DataCad_IocH_W = TearOff.DataCad_IocH
				End If
				Return _DataCad_IocH_W
			End Get
		End Property

		''' <summary>
		''' The cached conditions, one per column, each Nothing until its property is first read.
		''' </summary>
		Private _Empresa_IocH_W As WhereParameter = Nothing
		Private _Obra_IocH_W As WhereParameter = Nothing
		Private _NumeroOC_IocH_W As WhereParameter = Nothing
		Private _Item_IocH_W As WhereParameter = Nothing
		Private _CodInsumo_IocH_W As WhereParameter = Nothing
		Private _Num_IocH_W As WhereParameter = Nothing
		Private _Preco_IocH_W As WhereParameter = Nothing
		Private _UsrCad_IocH_W As WhereParameter = Nothing
		Private _DataCad_IocH_W As WhereParameter = Nothing
		
		''' <summary>
		''' Both the caches and the Query's where parameters must be cleared. If only the caches
		''' were cleared, the next read would register another condition while the old one stayed on
		''' the query.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_IocH_W = Nothing
		_Obra_IocH_W = Nothing
		_NumeroOC_IocH_W = Nothing
		_Item_IocH_W = Nothing
		_CodInsumo_IocH_W = Nothing
		_Num_IocH_W = Nothing
		_Preco_IocH_W = Nothing
		_UsrCad_IocH_W = Nothing
		_DataCad_IocH_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class
	<System.Runtime.InteropServices.ComVisible(false)>
	Public class AggregateClause

		''' <summary>
		''' Same structure as WhereClause, but the tear-offs call AddAggregateParameter, with no
		''' table name and no operand.
		''' </summary>
		Public Sub New (entity As BusinessEntity)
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

		''' <summary>
		''' Each property read creates a new AggregateParameter and adds it to the entity's Query,
		''' so repeated reads add repeated aggregates.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>
		Public class TearOffAggregateParameter

			Public Sub New(clause As AggregateClause)
				Me._clause = clause
			End Sub
		

			Public ReadOnly Property Empresa_IocH() As AggregateParameter
				Get
					' Column "Empresa_IocH" is paired with the Empresa_IocH parameter, mirroring
					' the where tear-off.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_IocH, _ItensOrdemCompraHist.Parameters.Empresa_IocH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Public ReadOnly Property Obra_IocH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_IocH, _ItensOrdemCompraHist.Parameters.Obra_IocH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Public ReadOnly Property NumeroOC_IocH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumeroOC_IocH, _ItensOrdemCompraHist.Parameters.NumeroOC_IocH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Public ReadOnly Property Item_IocH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_IocH, _ItensOrdemCompraHist.Parameters.Item_IocH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Public ReadOnly Property CodInsumo_IocH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodInsumo_IocH, _ItensOrdemCompraHist.Parameters.CodInsumo_IocH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Public ReadOnly Property Num_IocH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_IocH, _ItensOrdemCompraHist.Parameters.Num_IocH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Public ReadOnly Property Preco_IocH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Preco_IocH, _ItensOrdemCompraHist.Parameters.Preco_IocH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Public ReadOnly Property UsrCad_IocH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_IocH, _ItensOrdemCompraHist.Parameters.UsrCad_IocH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Public ReadOnly Property DataCad_IocH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_IocH, _ItensOrdemCompraHist.Parameters.DataCad_IocH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	
		''' <summary>
		''' Caches the first aggregate created for this column, so later reads neither create nor
		''' register another.
		''' </summary>
		Public ReadOnly Property Empresa_IocH() As AggregateParameter 
			Get
				If _Empresa_IocH_W Is Nothing Then
					_Empresa_IocH_W = TearOff.Empresa_IocH
				End If
				Return _Empresa_IocH_W
			End Get
		End Property

		Public ReadOnly Property Obra_IocH() As AggregateParameter 
			Get
				If _Obra_IocH_W Is Nothing Then
					_Obra_IocH_W = TearOff.Obra_IocH
				End If
				Return _Obra_IocH_W
			End Get
		End Property

		Public ReadOnly Property NumeroOC_IocH() As AggregateParameter 
			Get
				If _NumeroOC_IocH_W Is Nothing Then
					_NumeroOC_IocH_W = TearOff.NumeroOC_IocH
				End If
				Return _NumeroOC_IocH_W
			End Get
		End Property

		Public ReadOnly Property Item_IocH() As AggregateParameter 
			Get
				If _Item_IocH_W Is Nothing Then
					_Item_IocH_W = TearOff.Item_IocH
				End If
				Return _Item_IocH_W
			End Get
		End Property

		Public ReadOnly Property CodInsumo_IocH() As AggregateParameter 
			Get
				If _CodInsumo_IocH_W Is Nothing Then
					_CodInsumo_IocH_W = TearOff.CodInsumo_IocH
				End If
				Return _CodInsumo_IocH_W
			End Get
		End Property

		Public ReadOnly Property Num_IocH() As AggregateParameter 
			Get
				If _Num_IocH_W Is Nothing Then
					_Num_IocH_W = TearOff.Num_IocH
				End If
				Return _Num_IocH_W
			End Get
		End Property

		Public ReadOnly Property Preco_IocH() As AggregateParameter 
			Get
				If _Preco_IocH_W Is Nothing Then
					_Preco_IocH_W = TearOff.Preco_IocH
				End If
				Return _Preco_IocH_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_IocH() As AggregateParameter 
			Get
				If _UsrCad_IocH_W Is Nothing Then
					_UsrCad_IocH_W = TearOff.UsrCad_IocH
				End If
				Return _UsrCad_IocH_W
			End Get
		End Property

		Public ReadOnly Property DataCad_IocH() As AggregateParameter 
			Get
				If _DataCad_IocH_W Is Nothing Then
					_DataCad_IocH_W = TearOff.DataCad_IocH
				End If
				Return _DataCad_IocH_W
			End Get
		End Property

		Private _Empresa_IocH_W As AggregateParameter = Nothing
		Private _Obra_IocH_W As AggregateParameter = Nothing
		Private _NumeroOC_IocH_W As AggregateParameter = Nothing
		Private _Item_IocH_W As AggregateParameter = Nothing
		Private _CodInsumo_IocH_W As AggregateParameter = Nothing
		Private _Num_IocH_W As AggregateParameter = Nothing
		Private _Preco_IocH_W As AggregateParameter = Nothing
		Private _UsrCad_IocH_W As AggregateParameter = Nothing
		Private _DataCad_IocH_W As AggregateParameter = Nothing
		
		''' <summary>
		''' Clears the nine cached parameters and flushes the Query's aggregate parameters together,
		''' so the next read starts from scratch.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_IocH_W = Nothing
		_Obra_IocH_W = Nothing
		_NumeroOC_IocH_W = Nothing
		_Item_IocH_W = Nothing
		_CodInsumo_IocH_W = Nothing
		_Num_IocH_W = Nothing
		_Preco_IocH_W = Nothing
		_UsrCad_IocH_W = Nothing
		_DataCad_IocH_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
		
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	<System.Runtime.InteropServices.ComVisible(false)>
	Public class JoinClause
		
		''' <summary>
		''' Wraps one JoinParameter supplied by JoinsProxy; every condition and result column below
		''' is stored on that JoinParameter.
		''' </summary>
		Public Sub New(JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' Created on first use over the same JoinParameter that this clause wraps.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
 				Get
 					If _tearOff Is Nothing Then
 						_tearOff = new TearOffJoinParameter(_joinparameter)
 					End If
 					Return _tearOff
  				End Get
		End Property

		''' <summary>
		''' Forwards the column name to the JoinParameter's list of result columns taken from the
		''' joined table.
		''' </summary>
		Public Overloads Sub AddResultColumn(ColumnName As String)
				_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
 			End Sub
		Public Overloads Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		''' <summary>
		''' Clears the JoinParameter's conditions and the nine cached references together, so the
		''' properties don't keep returning conditions that are no longer in the collection.
		''' </summary>
		Protected Overloads Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_IocH_J = Nothing
			_Obra_IocH_J = Nothing
			_NumeroOC_IocH_J = Nothing
			_Item_IocH_J = Nothing
			_CodInsumo_IocH_J = Nothing
			_Num_IocH_J = Nothing
			_Preco_IocH_J = Nothing
			_UsrCad_IocH_J = Nothing
			_DataCad_IocH_J = Nothing
		End Sub
		
		Public Overloads Function AddJoinCondition(FromJoinClause as JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand as WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition
			
			Dim columnName As String
			
			If FromJoinClause Is Nothing Then
				columnName = ColumnParameter.Name.Replace("@","")
			Else 
				columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If
			
			Dim joinCond as JoinCondition
			If _joinparameter.JoinConditions.containsKey(columnName) Then
				joinCond = _joinparameter.JoinConditions.item(columnName)
			Else
				' A new condition is built with this column's key and parameter, Nothing as the
				' third argument, and the given Operand, then added to the JoinParameter.
				joinCond = New JoinCondition(columnName, ColumnParameter, Nothing, Operand)
				_joinparameter.AddJoinCondition(joinCond)
			End If
			
			Return joinCond				
 			End Function

			''' <summary>
			''' Cached after the first read; only ClearJoinConditions resets it.
			''' </summary>
			Public ReadOnly Property Empresa_IocH() As JoinCondition
			Get
				If _Empresa_IocH_J Is Nothing Then
					_Empresa_IocH_J = TearOff.Empresa_IocH
				End If
				Return _Empresa_IocH_J
			End Get
		End Property

			Public ReadOnly Property Obra_IocH() As JoinCondition
			Get
				If _Obra_IocH_J Is Nothing Then
					_Obra_IocH_J = TearOff.Obra_IocH
				End If
				Return _Obra_IocH_J
			End Get
		End Property

			Public ReadOnly Property NumeroOC_IocH() As JoinCondition
			Get
				If _NumeroOC_IocH_J Is Nothing Then
					_NumeroOC_IocH_J = TearOff.NumeroOC_IocH
				End If
				Return _NumeroOC_IocH_J
			End Get
		End Property

			Public ReadOnly Property Item_IocH() As JoinCondition
			Get
				If _Item_IocH_J Is Nothing Then
					_Item_IocH_J = TearOff.Item_IocH
				End If
				Return _Item_IocH_J
			End Get
		End Property

			Public ReadOnly Property CodInsumo_IocH() As JoinCondition
			Get
				If _CodInsumo_IocH_J Is Nothing Then
					_CodInsumo_IocH_J = TearOff.CodInsumo_IocH
				End If
				Return _CodInsumo_IocH_J
			End Get
		End Property

			Public ReadOnly Property Num_IocH() As JoinCondition
			Get
				If _Num_IocH_J Is Nothing Then
					_Num_IocH_J = TearOff.Num_IocH
				End If
				Return _Num_IocH_J
			End Get
		End Property

			Public ReadOnly Property Preco_IocH() As JoinCondition
			Get
				If _Preco_IocH_J Is Nothing Then
					_Preco_IocH_J = TearOff.Preco_IocH
				End If
				Return _Preco_IocH_J
			End Get
		End Property

			Public ReadOnly Property UsrCad_IocH() As JoinCondition
			Get
				If _UsrCad_IocH_J Is Nothing Then
					_UsrCad_IocH_J = TearOff.UsrCad_IocH
				End If
				Return _UsrCad_IocH_J
			End Get
		End Property

			Public ReadOnly Property DataCad_IocH() As JoinCondition
			Get
				If _DataCad_IocH_J Is Nothing Then
					_DataCad_IocH_J = TearOff.DataCad_IocH
				End If
				Return _DataCad_IocH_J
			End Get
		End Property

					
		''' <summary>
		''' Conditions are looked up by bare column name, and a new one is added only when the key
		''' is absent, so unlike the where tear-offs, repeated reads return the same condition.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>
		Public Class TearOffJoinParameter

			Public Sub New(clause As JoinParameter)
				Me._clause = clause	
			End Sub
			
			
				Public ReadOnly Property Empresa_IocH() As JoinCondition
				Get
                   Dim jc As JoinCondition
					If (_clause.JoinConditions.ContainsKey("Empresa_IocH")) Then
						jc = _clause.JoinConditions("Empresa_IocH")
					Else
						' A new condition uses the Equal operand and the table name
						' "ItensOrdemCompraHist", and is stored on the JoinParameter at once.
						jc = New JoinCondition(ColumnNames.Empresa_IocH, _ItensOrdemCompraHist.Parameters.Empresa_IocH, "", WhereParameter.Operand.Equal, False, Nothing, "ItensOrdemCompraHist")
						_clause.AddJoinCondition(jc)
					End If
                   return jc
				End Get
			End Property


				Public ReadOnly Property Obra_IocH() As JoinCondition
				Get
                   Dim jc As JoinCondition
					If (_clause.JoinConditions.ContainsKey("Obra_IocH")) Then
						jc = _clause.JoinConditions("Obra_IocH")
					Else
						jc = New JoinCondition(ColumnNames.Obra_IocH, _ItensOrdemCompraHist.Parameters.Obra_IocH, "", WhereParameter.Operand.Equal, False, Nothing, "ItensOrdemCompraHist")
						_clause.AddJoinCondition(jc)
					End If
                   return jc
				End Get
			End Property


				Public ReadOnly Property NumeroOC_IocH() As JoinCondition
				Get
                   Dim jc As JoinCondition
					If (_clause.JoinConditions.ContainsKey("NumeroOC_IocH")) Then
						jc = _clause.JoinConditions("NumeroOC_IocH")
					Else
						jc = New JoinCondition(ColumnNames.NumeroOC_IocH, _ItensOrdemCompraHist.Parameters.NumeroOC_IocH, "", WhereParameter.Operand.Equal, False, Nothing, "ItensOrdemCompraHist")
						_clause.AddJoinCondition(jc)
					End If
                   return jc
				End Get
			End Property


				Public ReadOnly Property Item_IocH() As JoinCondition
				Get
                   Dim jc As JoinCondition
					If (_clause.JoinConditions.ContainsKey("Item_IocH")) Then
						jc = _clause.JoinConditions("Item_IocH")
					Else
						jc = New JoinCondition(ColumnNames.Item_IocH, _ItensOrdemCompraHist.Parameters.Item_IocH, "", WhereParameter.Operand.Equal, False, Nothing, "ItensOrdemCompraHist")
						_clause.AddJoinCondition(jc)
					End If
                   return jc
				End Get
			End Property


				Public ReadOnly Property CodInsumo_IocH() As JoinCondition
				Get
                   Dim jc As JoinCondition
					If (_clause.JoinConditions.ContainsKey("CodInsumo_IocH")) Then
						jc = _clause.JoinConditions("CodInsumo_IocH")
					Else
						jc = New JoinCondition(ColumnNames.CodInsumo_IocH, _ItensOrdemCompraHist.Parameters.CodInsumo_IocH, "", WhereParameter.Operand.Equal, False, Nothing, "ItensOrdemCompraHist")
						_clause.AddJoinCondition(jc)
					End If
                   return jc
				End Get
			End Property


				Public ReadOnly Property Num_IocH() As JoinCondition
				Get
                   Dim jc As JoinCondition
					If (_clause.JoinConditions.ContainsKey("Num_IocH")) Then
						jc = _clause.JoinConditions("Num_IocH")
					Else
						jc = New JoinCondition(ColumnNames.Num_IocH, _ItensOrdemCompraHist.Parameters.Num_IocH, "", WhereParameter.Operand.Equal, False, Nothing, "ItensOrdemCompraHist")
						_clause.AddJoinCondition(jc)
					End If
                   return jc
				End Get
			End Property


				Public ReadOnly Property Preco_IocH() As JoinCondition
				Get
                   Dim jc As JoinCondition
					If (_clause.JoinConditions.ContainsKey("Preco_IocH")) Then
						jc = _clause.JoinConditions("Preco_IocH")
					Else
						jc = New JoinCondition(ColumnNames.Preco_IocH, _ItensOrdemCompraHist.Parameters.Preco_IocH, "", WhereParameter.Operand.Equal, False, Nothing, "ItensOrdemCompraHist")
						_clause.AddJoinCondition(jc)
					End If
                   return jc
				End Get
			End Property


				Public ReadOnly Property UsrCad_IocH() As JoinCondition
				Get
                   Dim jc As JoinCondition
					If (_clause.JoinConditions.ContainsKey("UsrCad_IocH")) Then
						jc = _clause.JoinConditions("UsrCad_IocH")
					Else
						jc = New JoinCondition(ColumnNames.UsrCad_IocH, _ItensOrdemCompraHist.Parameters.UsrCad_IocH, "", WhereParameter.Operand.Equal, False, Nothing, "ItensOrdemCompraHist")
						_clause.AddJoinCondition(jc)
					End If
                   return jc
				End Get
			End Property


				Public ReadOnly Property DataCad_IocH() As JoinCondition
				Get
                   Dim jc As JoinCondition
					If (_clause.JoinConditions.ContainsKey("DataCad_IocH")) Then
						jc = _clause.JoinConditions("DataCad_IocH")
					Else
						jc = New JoinCondition(ColumnNames.DataCad_IocH, _ItensOrdemCompraHist.Parameters.DataCad_IocH, "", WhereParameter.Operand.Equal, False, Nothing, "ItensOrdemCompraHist")
						_clause.AddJoinCondition(jc)
					End If
                   return jc
				End Get
			End Property


							

			Private _clause as JoinParameter
		End Class
		
		''' <summary>
		''' One cached JoinCondition per column, filled by the properties above and cleared in
		''' ClearJoinConditions.
		''' </summary>
		Private _Empresa_IocH_J As JoinCondition = Nothing
		Private _Obra_IocH_J As JoinCondition = Nothing
		Private _NumeroOC_IocH_J As JoinCondition = Nothing
		Private _Item_IocH_J As JoinCondition = Nothing
		Private _CodInsumo_IocH_J As JoinCondition = Nothing
		Private _Num_IocH_J As JoinCondition = Nothing
		Private _Preco_IocH_J As JoinCondition = Nothing
		Private _UsrCad_IocH_J As JoinCondition = Nothing
		Private _DataCad_IocH_J As JoinCondition = Nothing			
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter			
	End Class
	
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class JoinsProxy
   		Inherits DynamicQuery.ListJoinsParameter 		
       
       	''' <summary>
       	''' Returns Nothing for an alias that isn't in the list. Otherwise each lookup builds a new
       	''' JoinClause, so its cached references start empty, while the conditions already stored on
       	''' the JoinParameter stay in place.
       	''' </summary>
       	Default Public ReadOnly Property Item(JoinedAlias As String) as JoinClause
           Get				
	            If MyBase.Contains(JoinedAlias) Then
                   	Return new JoinClause(MyBase.Item(JoinedAlias))
           		Else					
           			Return Nothing
           		End If
           End Get 		
       	End Property       
   	End Class

End Class
