' Maps rows of the FluxoCxEstrutura table onto a typed, abstract entity built over the base
' SqlClientEntity recordset. LoadAll and LoadByPrimaryKey fill the recordset, and typed and
' string-valued properties read and write the current row. The Get*Command overrides build
' parameterised INSERT, UPDATE and DELETE text from the Parameters factories. Where, Aggregate and
' Joins hand out clause objects that register per-column parameters on the base Query and cache
' each one until a reset. The Info-based methods validate a FluxoCxEstruturaInfo and copy it into
' the current or a new row, or remove its row, while GetInfoData copies the current row back out;
' the key pair Item_Fce and NumLayout_Fce ties these paths together.
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Declared MustInherit, so it is only used through a derived class; FluxoCxEstrutura, which Delete
''' instantiates, is one. All SQL text built here starts from the QuerySource that the constructor
''' sets.
''' </summary>
Public MustInherit Class _FluxoCxEstrutura
	Inherits SqlClientEntity

	''' <summary>
	''' One MyFields per entity instance. Each typed property passes its slot from here, together
	''' with the column name, to GetField, so this object is shared by every getter and setter of
	''' the instance.
	''' </summary>
	Private fields As MyFields = New MyFields()
	
	Public Sub New() 
		' Set before any load, command build or where-parameter registration, because LoadAll,
		' LoadByPrimaryKey, the Get*Command overrides and TearOffWhereParameter all read
		' QuerySource to name the table.
		MyBase.QuerySource = "FluxoCxEstrutura"
	End Sub
	
	''' <summary>
	''' Delegates to the base unchanged. The FluxoCxEstruturaInfo overload further down calls
	''' MyBase.AddNew directly, so an override of this method in a derived class is not reached from
	''' that path.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row with a plain text command. The table name is concatenated without brackets,
	''' unlike the other builders, and Nothing is passed as the parameter list because the statement
	''' has no placeholders. The Boolean result is whatever LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim listaParametros As ListDictionary = Nothing
		
		Return MyBase.LoadFromSql("SELECT * FROM " + MyBase.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
		
	End Function			

	''' <summary>
	''' Builds one statement: the declaration text for the two key parameters, then SELECT * FROM
	''' the bracketed table, then the key condition that GetWherePrimaryKey returns. For example,
	''' Item_Fce "A1" with NumLayout_Fce 3 puts two entries in the list and sends declaration +
	''' "SELECT * FROM [FluxoCxEstrutura] WHERE " + key condition to LoadFromSql.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Item_Fce As String, ByVal NumLayout_Fce As Integer) As Boolean
		
		Dim listaParametros As ListDictionary = New ListDictionary()
		Dim sql As String = ""
		
		' The keys of the ListDictionary are Parameter objects obtained from the Parameters
		' factories and the values are the arguments. They are added NumLayout_Fce first and then
		' Item_Fce, the same order GetDeleteCommand appends them.
		listaParametros.Add(Parameters.NumLayout_Fce, NumLayout_Fce)
		listaParametros.Add(Parameters.Item_Fce, Item_Fce)
		
		' The declaration text has to come first in sql, because the WHERE text appended after it
		' refers to these parameters.
		sql += UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
		sql += "SELECT * FROM [" + MyBase.QuerySource + "] WHERE " 
		sql += MyBase.GetWherePrimaryKey()
		
		Return MyBase.LoadFromSql(sql, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)	
		
	End Function
	
	
	''' <summary>
	''' Lazily created cache for ColumnNamesCOM; it stays Nothing until the first call.
	''' </summary>
	Private ti As FluxoCxEstruturaColumnNames
	''' <summary>
	''' Returns the same FluxoCxEstruturaColumnNames instance on every call after the first. That
	''' object exposes the column-name strings as instance properties for callers that cannot reach
	''' the ColumnNames constants.
	''' </summary>
	Public Function ColumnNamesCOM() As FluxoCxEstruturaColumnNames
		If ti Is Nothing Then
			ti = New FluxoCxEstruturaColumnNames
		End If
		Return ti
	End Function	
	
	''' <summary>
	''' Every typed property follows this pattern: the MyFields slot and the column name go to
	''' GetField, and the value passes through the typed base helper (here GetInteger/SetInteger).
	''' Setting a typed property never produces a database null; only the s_ setters and
	''' SetColumnNull do that.
	''' </summary>
	Public Overridable Property NumLayout_Fce As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumLayout_Fce, ColumnNames.NumLayout_Fce))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumLayout_Fce, ColumnNames.NumLayout_Fce), Value)
		End Set
	End Property

	''' <summary>
	''' One half of the composite key together with NumLayout_Fce. Its parameter is declared as
	''' VarChar of size 40.
	''' </summary>
	Public Overridable Property Item_Fce As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Item_Fce, ColumnNames.Item_Fce))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Item_Fce, ColumnNames.Item_Fce), Value)
		End Set
	End Property

	Public Overridable Property Tipo_Fce As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Tipo_Fce, ColumnNames.Tipo_Fce))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Tipo_Fce, ColumnNames.Tipo_Fce), Value)
		End Set
	End Property

	''' <summary>
	''' Its parameter is declared VarChar of size 500. AddNew and GetInfoData treat this column as
	''' nullable and check IsColumnNull before copying it.
	''' </summary>
	Public Overridable Property Formula_Fce As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Formula_Fce, ColumnNames.Formula_Fce))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Formula_Fce, ColumnNames.Formula_Fce), Value)
		End Set
	End Property

	''' <summary>
	''' Read and written as Double. Its parameter is built from the ADO adDouble enumeration, unlike
	''' the other columns, which use SqlDbType.
	''' </summary>
	Public Overridable Property Fator_Fce As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Fator_Fce, ColumnNames.Fator_Fce))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Fator_Fce, ColumnNames.Fator_Fce), Value)
		End Set
	End Property

	Public Overridable Property UsrCad As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad, ColumnNames.UsrCad))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad, ColumnNames.UsrCad), Value)
		End Set
	End Property

	''' <summary>
	''' Required by ValidaDadosNotNull and copied unconditionally by AddNew and GetInfoData, in
	''' contrast with DataAlt_Fce.
	''' </summary>
	Public Overridable Property DataCad_Fce As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_Fce, ColumnNames.DataCad_Fce))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_Fce, ColumnNames.DataCad_Fce), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_Fce As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_Fce, ColumnNames.UsrAlt_Fce))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_Fce, ColumnNames.UsrAlt_Fce), Value)
		End Set
	End Property

	Public Overridable Property DataAlt_Fce As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_Fce, ColumnNames.DataAlt_Fce))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_Fce, ColumnNames.DataAlt_Fce), Value)
		End Set
	End Property

	Public Overridable Property Visivel_Fce As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.Visivel_Fce, ColumnNames.Visivel_Fce))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.Visivel_Fce, ColumnNames.Visivel_Fce), Value)
		End Set
	End Property

	''' <summary>
	''' Stored as a Byte, so only values from 0 to 255 fit, matching its TinyInt parameter. It is
	''' one of the four columns that AddNew and GetInfoData treat as nullable.
	''' </summary>
	Public Overridable Property Anexos As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos, ColumnNames.Anexos))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos, ColumnNames.Anexos), Value)
		End Set
	End Property

	''' <summary>
	''' Boolean column whose parameter is declared as Bit, like Visivel_Fce.
	''' </summary>
	Public Overridable Property TipoEst_Fce As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.TipoEst_Fce, ColumnNames.TipoEst_Fce))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.TipoEst_Fce, ColumnNames.TipoEst_Fce), Value)
		End Set
	End Property

	''' <summary>
	''' Its parameter is declared VarChar of size 150. The column is required by ValidaDadosNotNull.
	''' </summary>
	Public Overridable Property Descricao_fce As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descricao_fce, ColumnNames.Descricao_fce))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Descricao_fce, ColumnNames.Descricao_fce), Value)
		End Set
	End Property


	''' <summary>
	''' Each s_ property is a string view of the matching typed property. Reading a null column
	''' gives String.Empty; otherwise the value is formatted by the base As-String helper for that
	''' type. Writing String.Empty makes the column null; any other text is converted and stored
	''' through the typed setter.
	''' </summary>
	Public Overridable Property s_NumLayout_Fce As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumLayout_Fce) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumLayout_Fce, ColumnNames.NumLayout_Fce))
			End If
		End Get
		Set(ByVal Value As String)
			' VB's = treats a Nothing string as equal to String.Empty, so assigning Nothing also
			' takes this branch and nulls the column.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumLayout_Fce)
			Else
				' The text is converted by SetIntegerAsString, and the result goes through the
				' NumLayout_Fce setter. It therefore takes the same GetField path as a direct
				' typed assignment. For example, "12" stores the integer that SetIntegerAsString
				' returns for it.
				Me.NumLayout_Fce = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Assigning an empty string here nulls a key column. Reading a null column gives String.Empty,
	''' so a null Item_Fce and an empty one look the same through this property.
	''' </summary>
	Public Overridable Property s_Item_Fce As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Item_Fce) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_Fce, ColumnNames.Item_Fce))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Item_Fce)
			Else
				Me.Item_Fce = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo_Fce As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Tipo_Fce) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Tipo_Fce, ColumnNames.Tipo_Fce))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Tipo_Fce)
			Else
				Me.Tipo_Fce = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Formula_Fce As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Formula_Fce) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Formula_Fce, ColumnNames.Formula_Fce))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Formula_Fce)
			Else
				Me.Formula_Fce = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Round trip example: assigning "" nulls Fator_Fce, and reading s_Fator_Fce afterwards returns
	''' String.Empty instead of a number. Any other text is parsed by SetDoubleAsString before it
	''' reaches the Double setter.
	''' </summary>
	Public Overridable Property s_Fator_Fce As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Fator_Fce) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Fator_Fce, ColumnNames.Fator_Fce))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Fator_Fce)
			Else
				Me.Fator_Fce = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrCad) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad, ColumnNames.UsrCad))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.UsrCad)
			Else
				Me.UsrCad = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Date text is converted by SetDateTimeAsString and stored through DataCad_Fce. Reading uses
	''' GetDateTimeAsString unless the column is null.
	''' </summary>
	Public Overridable Property s_DataCad_Fce As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataCad_Fce) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_Fce, ColumnNames.DataCad_Fce))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataCad_Fce)
			Else
				Me.DataCad_Fce = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_Fce As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrAlt_Fce) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_Fce, ColumnNames.UsrAlt_Fce))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.UsrAlt_Fce)
			Else
				Me.UsrAlt_Fce = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAlt_Fce As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataAlt_Fce) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_Fce, ColumnNames.DataAlt_Fce))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataAlt_Fce)
			Else
				Me.DataAlt_Fce = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For this Bit column, reading returns what GetBooleanAsString produces for the stored value,
	''' and String.Empty when the column is null.
	''' </summary>
	Public Overridable Property s_Visivel_Fce As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Visivel_Fce) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Visivel_Fce, ColumnNames.Visivel_Fce))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Visivel_Fce)
			Else
				Me.Visivel_Fce = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The text goes through SetByteAsString into a Byte property. A value outside 0 to 255 cannot
	''' be held by that type.
	''' </summary>
	Public Overridable Property s_Anexos As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Anexos) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos, ColumnNames.Anexos))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Anexos)
			Else
				Me.Anexos = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoEst_Fce As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TipoEst_Fce) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.TipoEst_Fce, ColumnNames.TipoEst_Fce))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.TipoEst_Fce)
			Else
				Me.TipoEst_Fce = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descricao_fce As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Descricao_fce) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_fce, ColumnNames.Descricao_fce))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Descricao_fce)
			Else
				Me.Descricao_fce = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property


	''' <summary>
	''' Cache for the Where property. It keeps one WhereClause per entity so that where parameters
	''' cached inside it survive repeated reads.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Creates the WhereClause on first access and binds it to Me, so its parameters are registered
	''' on this entity's Query.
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
	''' Same lazy single-instance pattern as Where. The backing field is declared just below the
	''' property.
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
	''' Holds the one AggregateClause per entity; it stays Nothing until Aggregate is first read.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' Builds the INSERT text from the parameters that CreateParameters appends. Each parameter
	''' name, with "@" removed and bracketed, becomes a column, and each one adds a "?" placeholder.
	''' With the 13 parameters this gives "[NumLayout_Fce],[Item_Fce],…,[Descricao_fce]" and
	''' thirteen "?" marks, so values bind by position in CreateParameters order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command 
	
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		Dim sb As Text.StringBuilder = New Text.StringBuilder()	' Colunas
		Dim sbv As Text.StringBuilder = New Text.StringBuilder() ' Valores
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' Must run before the loop, which reads the parameter names back from cmd.
		' CreateParameters always appends 13 parameters, so neither builder is empty when it is
		' trimmed.
		CreateParameters(cmd)
		
		' Adiciona os paremetros
		For Each p As UAUADODB.Parameter In cmd.Parameters
			sb.Append("[")
			' Relies on each parameter name being "@" plus the column name. The ColumnNames
			' constants have exactly these strings, so renaming a parameter renames the inserted
			' column.
			sb.Append(p.Name.Replace("@", ""))
			sb.Append("],")
			' One positional placeholder per parameter. Its position, not its name, ties it to the
			' column appended at the same step.
			sbv.Append("?,")
		Next
		
		' Completa a linha de comando sem a última vírgula
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", MyBase.QuerySource, _
				sb.ToString(0, sb.Length - 1), _
				sbv.ToString(0, sbv.Length - 1 ) )

		Return cmd

	End Function


	''' <summary>
	''' Appends the same 13 parameters as the insert path, then lets GetSQLUpdate turn that
	''' collection into the statement text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command 

		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function


	''' <summary>
	''' Only the two key parameters are appended. The text is their declaration followed by DELETE
	''' FROM the bracketed table, using the key condition from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command 

		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		Dim sb As Text.StringBuilder = New Text.StringBuilder()
		
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		' NumLayout_Fce first, then Item_Fce, the same order LoadByPrimaryKey uses when it builds
		' its parameter list.
		cmd.Parameters.Append(Parameters.NumLayout_Fce)
		cmd.Parameters.Append(Parameters.Item_Fce)
		
		'Monta a Declaração de parametros 
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + MyBase.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
				
	    
		Return cmd

	End Function
	
	''' <summary>
	''' The single list of parameters shared by the insert and update commands. The append order
	''' fixes which "?" in the INSERT maps to which column, so adding a column means adding it here,
	''' in Parameters and in ColumnNames.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	
		cmd.Parameters.Append(Parameters.NumLayout_Fce)
		cmd.Parameters.Append(Parameters.Item_Fce)
		cmd.Parameters.Append(Parameters.Tipo_Fce)
		cmd.Parameters.Append(Parameters.Formula_Fce)
		cmd.Parameters.Append(Parameters.Fator_Fce)
		cmd.Parameters.Append(Parameters.UsrCad)
		cmd.Parameters.Append(Parameters.DataCad_Fce)
		cmd.Parameters.Append(Parameters.UsrAlt_Fce)
		cmd.Parameters.Append(Parameters.DataAlt_Fce)
		cmd.Parameters.Append(Parameters.Visivel_Fce)
		cmd.Parameters.Append(Parameters.Anexos)
		cmd.Parameters.Append(Parameters.TipoEst_Fce)
		cmd.Parameters.Append(Parameters.Descricao_fce)

	End Sub

	''' <summary>
	''' Names the key columns, Item_Fce then NumLayout_Fce, for the base class; the key-based
	''' helpers such as GetWherePrimaryKey are used with the two key parameters.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.Item_Fce, ColumnNames.NumLayout_Fce}
	End Function

	''' <summary>
	''' Moves the recordset to a zero-based row by rewinding and stepping forward. Example with
	''' RowCount 5: Index 7 rewinds and calls MoveNext four times, landing on the last row; Index 2
	''' calls MoveNext twice; Index -1 or 0 stays on the first row. With RowCount 0, any
	''' non-negative Index takes the first branch and moves nowhere.
	''' </summary>
	Public Overloads Sub Item(ByVal Index As Integer)
		If Index >= MyBase.RowCount Then
			'se o que foi digitado é maior que o tamanho da tabela, faz a última ser a corrente.
			MyBase.Rewind()
        	' Runs RowCount - 1 steps (i from 0 to RowCount - 2), so the cursor ends on the last
        	' row and not past it.
        	For i As Integer = 0 To MyBase.RowCount - 2
        		MyBase.MoveNext()
            Next
        	Exit Sub
		End If
		If Index <= 0 Then '0 ou menor, faz o primeiro ser o corrente.
			MyBase.Rewind()
			Exit Sub			
		End If

        ' The cost is linear in Index because every call rewinds before stepping.
        MyBase.Rewind()
        ' Index steps from the first row, with Index already between 1 and RowCount - 1 at this
        ' point.
        For i As Integer = 0 To Index - 1
            MyBase.MoveNext()
        Next
    End Sub

	#Region "Parameters"
	''' <summary>
	''' Factory properties for the ADO parameters of each column. Every read calls
	''' CriaADODBAParameter again instead of returning a stored object, so each command and each
	''' where, aggregate or join parameter gets its own call.
	''' </summary>
	<ComVisible(False)> Public class Parameters 
		
		''' <summary>
		''' Integer key column; the size argument is 0, as for the other fixed-width types below.
		''' </summary>
		Public Shared ReadOnly Property NumLayout_Fce As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumLayout_Fce", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Item_Fce As UAUADODB.Parameter
			Get
				' The size 40 given here is the declared length of the key text column.
				Return UAUADODBUtil.CriaADODBAParameter("@Item_Fce", SqlDbType.VarChar, 40)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_Fce As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_Fce", SqlDbType.VarChar, 1)
			End Get
		End Property

		Public Shared ReadOnly Property Formula_Fce As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Formula_Fce", SqlDbType.VarChar, 500)
			End Get
		End Property

		Public Shared ReadOnly Property Fator_Fce As UAUADODB.Parameter
			Get
				' The only factory that uses the ADO DataTypeEnum and passes a fourth argument, 5,
				' after the size 8.
				Return UAUADODBUtil.CriaADODBAParameter("@Fator_Fce", UAUADODB.DataTypeEnum.adDouble, 8, 5)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_Fce As UAUADODB.Parameter
			Get
				' DateTime parameter with size 0. DataAlt_Fce is declared the same way.
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Fce", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_Fce As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Fce", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_Fce As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_Fce", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Visivel_Fce As UAUADODB.Parameter
			Get
				' Declared as Bit, which is the parameter type behind the Boolean Visivel_Fce
				' property.
				Return UAUADODBUtil.CriaADODBAParameter("@Visivel_Fce", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos As UAUADODB.Parameter
			Get
				' Declared as TinyInt, which is the parameter type behind the Byte Anexos
				' property.
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoEst_Fce As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoEst_Fce", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Descricao_fce As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descricao_fce", SqlDbType.VarChar, 150)
			End Get
		End Property

	End Class
	#End Region	

	''' <summary>
	''' Column-name constants used by every lookup, null check and where, aggregate or join
	''' parameter in this class. Each constant equals its parameter name without "@", which the
	''' INSERT builder relies on.
	''' </summary>
	<ComVisible(false)>Public Class ColumnNames	
		
		Public Const NumLayout_Fce As String = "NumLayout_Fce"
		Public Const Item_Fce As String = "Item_Fce"
		Public Const Tipo_Fce As String = "Tipo_Fce"
		Public Const Formula_Fce As String = "Formula_Fce"
		Public Const Fator_Fce As String = "Fator_Fce"
		Public Const UsrCad As String = "UsrCad"
		Public Const DataCad_Fce As String = "DataCad_Fce"
		Public Const UsrAlt_Fce As String = "UsrAlt_Fce"
		Public Const DataAlt_Fce As String = "DataAlt_Fce"
		Public Const Visivel_Fce As String = "Visivel_Fce"
		Public Const Anexos As String = "Anexos"
		Public Const TipoEst_Fce As String = "TipoEst_Fce"
		Public Const Descricao_fce As String = "Descricao_fce"

	End Class

	''' <summary>
	''' Exposes the same names through read-only instance properties with ComClass, because the
	''' ColumnNames constants sit in a class marked ComVisible(False). Instances are obtained
	''' through ColumnNamesCOM.
	''' </summary>
	<ComClass()> _
	Public Class FluxoCxEstruturaColumnNames
        
		Public ReadOnly Property NumLayout_Fce As String
		    Get
		        Return ColumnNames.NumLayout_Fce
		    End Get
		End Property

		Public ReadOnly Property Item_Fce As String
		    Get
		        Return ColumnNames.Item_Fce
		    End Get
		End Property

		Public ReadOnly Property Tipo_Fce As String
		    Get
		        Return ColumnNames.Tipo_Fce
		    End Get
		End Property

		Public ReadOnly Property Formula_Fce As String
		    Get
		        Return ColumnNames.Formula_Fce
		    End Get
		End Property

		Public ReadOnly Property Fator_Fce As String
		    Get
		        Return ColumnNames.Fator_Fce
		    End Get
		End Property

		Public ReadOnly Property UsrCad As String
		    Get
		        Return ColumnNames.UsrCad
		    End Get
		End Property

		Public ReadOnly Property DataCad_Fce As String
		    Get
		        Return ColumnNames.DataCad_Fce
		    End Get
		End Property

		Public ReadOnly Property UsrAlt_Fce As String
		    Get
		        Return ColumnNames.UsrAlt_Fce
		    End Get
		End Property

		Public ReadOnly Property DataAlt_Fce As String
		    Get
		        Return ColumnNames.DataAlt_Fce
		    End Get
		End Property

		Public ReadOnly Property Visivel_Fce As String
		    Get
		        Return ColumnNames.Visivel_Fce
		    End Get
		End Property

		Public ReadOnly Property Anexos As String
		    Get
		        Return ColumnNames.Anexos
		    End Get
		End Property

		Public ReadOnly Property TipoEst_Fce As String
		    Get
		        Return ColumnNames.TipoEst_Fce
		    End Get
		End Property

		Public ReadOnly Property Descricao_fce As String
		    Get
		        Return ColumnNames.Descricao_fce
		    End Get
		End Property

	End Class
		
	''' <summary>
	''' Per-instance Field slots, one per column, handed to GetField together with the column name
	''' by each typed property. They start as Nothing.
	''' </summary>
	Private Class MyFields
		
		Public Property NumLayout_Fce As UAUADODB.Field
		Public Property Item_Fce As UAUADODB.Field
		Public Property Tipo_Fce As UAUADODB.Field
		Public Property Formula_Fce As UAUADODB.Field
		Public Property Fator_Fce As UAUADODB.Field
		Public Property UsrCad As UAUADODB.Field
		Public Property DataCad_Fce As UAUADODB.Field
		Public Property UsrAlt_Fce As UAUADODB.Field
		Public Property DataAlt_Fce As UAUADODB.Field
		Public Property Visivel_Fce As UAUADODB.Field
		Public Property Anexos As UAUADODB.Field
		Public Property TipoEst_Fce As UAUADODB.Field
		Public Property Descricao_fce As UAUADODB.Field

	End Class

	''' <summary>
	''' Gives cached, per-column access to where parameters for one entity. Reading a column
	''' property the first time registers an Equal parameter on the entity's Query; later reads
	''' return that same parameter until WhereClauseReset.
	''' </summary>
	<ComVisible(False)> Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			_entity	= entity
		End Sub
		
		''' <summary>
		''' The TearOff is created once per clause. Unlike the cached column properties, every read
		''' of a TearOff column property registers a new parameter, which allows two conditions on
		''' the same column.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If
				return _tearOff
			End Get
		End Property

		''' <summary>
		''' Caches the first parameter that the TearOff registers for this column. All thirteen
		''' column properties below follow this pattern with their own _W field.
		''' </summary>
		Public ReadOnly Property NumLayout_Fce() As WhereParameter
			Get
				If _NumLayout_Fce_W Is Nothing Then
					_NumLayout_Fce_W = TearOff.NumLayout_Fce
				End If
				Return _NumLayout_Fce_W
			End Get
		End Property

		Public ReadOnly Property Item_Fce() As WhereParameter
			Get
				If _Item_Fce_W Is Nothing Then
					_Item_Fce_W = TearOff.Item_Fce
				End If
				Return _Item_Fce_W
			End Get
		End Property

		Public ReadOnly Property Tipo_Fce() As WhereParameter
			Get
				If _Tipo_Fce_W Is Nothing Then
					_Tipo_Fce_W = TearOff.Tipo_Fce
				End If
				Return _Tipo_Fce_W
			End Get
		End Property

		Public ReadOnly Property Formula_Fce() As WhereParameter
			Get
				If _Formula_Fce_W Is Nothing Then
					_Formula_Fce_W = TearOff.Formula_Fce
				End If
				Return _Formula_Fce_W
			End Get
		End Property

		Public ReadOnly Property Fator_Fce() As WhereParameter
			Get
				If _Fator_Fce_W Is Nothing Then
					_Fator_Fce_W = TearOff.Fator_Fce
				End If
				Return _Fator_Fce_W
			End Get
		End Property

		Public ReadOnly Property UsrCad() As WhereParameter
			Get
				If _UsrCad_W Is Nothing Then
					_UsrCad_W = TearOff.UsrCad
				End If
				Return _UsrCad_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Fce() As WhereParameter
			Get
				If _DataCad_Fce_W Is Nothing Then
					_DataCad_Fce_W = TearOff.DataCad_Fce
				End If
				Return _DataCad_Fce_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Fce() As WhereParameter
			Get
				If _UsrAlt_Fce_W Is Nothing Then
					_UsrAlt_Fce_W = TearOff.UsrAlt_Fce
				End If
				Return _UsrAlt_Fce_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_Fce() As WhereParameter
			Get
				If _DataAlt_Fce_W Is Nothing Then
					_DataAlt_Fce_W = TearOff.DataAlt_Fce
				End If
				Return _DataAlt_Fce_W
			End Get
		End Property

		Public ReadOnly Property Visivel_Fce() As WhereParameter
			Get
				If _Visivel_Fce_W Is Nothing Then
					_Visivel_Fce_W = TearOff.Visivel_Fce
				End If
				Return _Visivel_Fce_W
			End Get
		End Property

		Public ReadOnly Property Anexos() As WhereParameter
			Get
				If _Anexos_W Is Nothing Then
					_Anexos_W = TearOff.Anexos
				End If
				Return _Anexos_W
			End Get
		End Property

		Public ReadOnly Property TipoEst_Fce() As WhereParameter
			Get
				If _TipoEst_Fce_W Is Nothing Then
					_TipoEst_Fce_W = TearOff.TipoEst_Fce
				End If
				Return _TipoEst_Fce_W
			End Get
		End Property

		Public ReadOnly Property Descricao_fce() As WhereParameter
			Get
				If _Descricao_fce_W Is Nothing Then
					_Descricao_fce_W = TearOff.Descricao_fce
				End If
				Return _Descricao_fce_W
			End Get
		End Property

		''' <summary>
		''' Cached where parameters, one per column. They are cleared only by WhereClauseReset.
		''' </summary>
		Private _NumLayout_Fce_W As WhereParameter = Nothing
		Private _Item_Fce_W As WhereParameter = Nothing
		Private _Tipo_Fce_W As WhereParameter = Nothing
		Private _Formula_Fce_W As WhereParameter = Nothing
		Private _Fator_Fce_W As WhereParameter = Nothing
		Private _UsrCad_W As WhereParameter = Nothing
		Private _DataCad_Fce_W As WhereParameter = Nothing
		Private _UsrAlt_Fce_W As WhereParameter = Nothing
		Private _DataAlt_Fce_W As WhereParameter = Nothing
		Private _Visivel_Fce_W As WhereParameter = Nothing
		Private _Anexos_W As WhereParameter = Nothing
		Private _TipoEst_Fce_W As WhereParameter = Nothing
		Private _Descricao_fce_W As WhereParameter = Nothing

		''' <summary>
		''' The entity whose Query receives every registered parameter and whose QuerySource names
		''' the table.
		''' </summary>
		Private _entity As BusinessEntity

		Private _tearOff As TearOffWhereParameter = Nothing

		''' <summary>
		''' Clears every cached parameter and then flushes the Query's where parameters. Both steps
		''' keep the cache and the registered list in step, so the next column read registers
		''' afresh.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumLayout_Fce_W = Nothing
			_Item_Fce_W = Nothing
			_Tipo_Fce_W = Nothing
			_Formula_Fce_W = Nothing
			_Fator_Fce_W = Nothing
			_UsrCad_W = Nothing
			_DataCad_Fce_W = Nothing
			_UsrAlt_Fce_W = Nothing
			_DataAlt_Fce_W = Nothing
			_Visivel_Fce_W = Nothing
			_Anexos_W = Nothing
			_TipoEst_Fce_W = Nothing
			_Descricao_fce_W = Nothing
			_entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Creates and registers a new where parameter on each property read, with no caching. It
		''' reaches the owning entity through the clause it was given.
		''' </summary>
		<ComVisible(false)>Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property NumLayout_Fce() As WhereParameter
				Get
					' Each parameter is built with the column name, a fresh Parameter from the
					' factory and the Equal operand.
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumLayout_Fce, Parameters.NumLayout_Fce, WhereParameter.Operand.Equal)
					' Registration passes the table name from QuerySource along with the
					' parameter. The parameter is returned so the caller can act on the object the
					' Query already holds.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Item_Fce() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Item_Fce, Parameters.Item_Fce, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Tipo_Fce() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Tipo_Fce, Parameters.Tipo_Fce, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Formula_Fce() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Formula_Fce, Parameters.Formula_Fce, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Fator_Fce() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Fator_Fce, Parameters.Fator_Fce, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property UsrCad() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.UsrCad, Parameters.UsrCad, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataCad_Fce() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataCad_Fce, Parameters.DataCad_Fce, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Fce() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_Fce, Parameters.UsrAlt_Fce, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataAlt_Fce() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataAlt_Fce, Parameters.DataAlt_Fce, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Visivel_Fce() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Visivel_Fce, Parameters.Visivel_Fce, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Anexos() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Anexos, Parameters.Anexos, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property TipoEst_Fce() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.TipoEst_Fce, Parameters.TipoEst_Fce, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Descricao_fce() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Descricao_fce, Parameters.Descricao_fce, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Private _clause as WhereClause
		End Class
	End Class

	''' <summary>
	''' Aggregate counterpart of WhereClause. It caches one aggregate parameter per column, created
	''' through its TearOff, and registers each on the entity's Query.
	''' </summary>
	<ComVisible(false)> Public Class AggregateClause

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

		''' <summary>
		''' Returns the cached aggregate parameter, or takes one from the TearOff on first read.
		''' Each column property below follows the same pattern.
		''' </summary>
		Public ReadOnly Property NumLayout_Fce() As AggregateParameter
			Get
				If _NumLayout_Fce_W Is Nothing Then
					_NumLayout_Fce_W = TearOff.NumLayout_Fce
				End If
				Return _NumLayout_Fce_W
			End Get
		End Property

		Public ReadOnly Property Item_Fce() As AggregateParameter
			Get
				If _Item_Fce_W Is Nothing Then
					_Item_Fce_W = TearOff.Item_Fce
				End If
				Return _Item_Fce_W
			End Get
		End Property

		Public ReadOnly Property Tipo_Fce() As AggregateParameter
			Get
				If _Tipo_Fce_W Is Nothing Then
					_Tipo_Fce_W = TearOff.Tipo_Fce
				End If
				Return _Tipo_Fce_W
			End Get
		End Property

		Public ReadOnly Property Formula_Fce() As AggregateParameter
			Get
				If _Formula_Fce_W Is Nothing Then
					_Formula_Fce_W = TearOff.Formula_Fce
				End If
				Return _Formula_Fce_W
			End Get
		End Property

		Public ReadOnly Property Fator_Fce() As AggregateParameter
			Get
				If _Fator_Fce_W Is Nothing Then
					_Fator_Fce_W = TearOff.Fator_Fce
				End If
				Return _Fator_Fce_W
			End Get
		End Property

		Public ReadOnly Property UsrCad() As AggregateParameter
			Get
				If _UsrCad_W Is Nothing Then
					_UsrCad_W = TearOff.UsrCad
				End If
				Return _UsrCad_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Fce() As AggregateParameter
			Get
				If _DataCad_Fce_W Is Nothing Then
					_DataCad_Fce_W = TearOff.DataCad_Fce
				End If
				Return _DataCad_Fce_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Fce() As AggregateParameter
			Get
				If _UsrAlt_Fce_W Is Nothing Then
					_UsrAlt_Fce_W = TearOff.UsrAlt_Fce
				End If
				Return _UsrAlt_Fce_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_Fce() As AggregateParameter
			Get
				If _DataAlt_Fce_W Is Nothing Then
					_DataAlt_Fce_W = TearOff.DataAlt_Fce
				End If
				Return _DataAlt_Fce_W
			End Get
		End Property

		Public ReadOnly Property Visivel_Fce() As AggregateParameter
			Get
				If _Visivel_Fce_W Is Nothing Then
					_Visivel_Fce_W = TearOff.Visivel_Fce
				End If
				Return _Visivel_Fce_W
			End Get
		End Property

		Public ReadOnly Property Anexos() As AggregateParameter
			Get
				If _Anexos_W Is Nothing Then
					_Anexos_W = TearOff.Anexos
				End If
				Return _Anexos_W
			End Get
		End Property

		Public ReadOnly Property TipoEst_Fce() As AggregateParameter
			Get
				If _TipoEst_Fce_W Is Nothing Then
					_TipoEst_Fce_W = TearOff.TipoEst_Fce
				End If
				Return _TipoEst_Fce_W
			End Get
		End Property

		Public ReadOnly Property Descricao_fce() As AggregateParameter
			Get
				If _Descricao_fce_W Is Nothing Then
					_Descricao_fce_W = TearOff.Descricao_fce
				End If
				Return _Descricao_fce_W
			End Get
		End Property

		Private _NumLayout_Fce_W As AggregateParameter = Nothing
		Private _Item_Fce_W As AggregateParameter = Nothing
		Private _Tipo_Fce_W As AggregateParameter = Nothing
		Private _Formula_Fce_W As AggregateParameter = Nothing
		Private _Fator_Fce_W As AggregateParameter = Nothing
		Private _UsrCad_W As AggregateParameter = Nothing
		Private _DataCad_Fce_W As AggregateParameter = Nothing
		Private _UsrAlt_Fce_W As AggregateParameter = Nothing
		Private _DataAlt_Fce_W As AggregateParameter = Nothing
		Private _Visivel_Fce_W As AggregateParameter = Nothing
		Private _Anexos_W As AggregateParameter = Nothing
		Private _TipoEst_Fce_W As AggregateParameter = Nothing
		Private _Descricao_fce_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter = Nothing

		''' <summary>
		''' Clears every cached aggregate parameter and then flushes the Query's aggregate list, so
		''' the next column read creates and registers a new one.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumLayout_Fce_W = Nothing
		_Item_Fce_W = Nothing
		_Tipo_Fce_W = Nothing
		_Formula_Fce_W = Nothing
		_Fator_Fce_W = Nothing
		_UsrCad_W = Nothing
		_DataCad_Fce_W = Nothing
		_UsrAlt_Fce_W = Nothing
		_DataAlt_Fce_W = Nothing
		_Visivel_Fce_W = Nothing
		_Anexos_W = Nothing
		_TipoEst_Fce_W = Nothing
		_Descricao_fce_W = Nothing
			_entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Every property read builds a new AggregateParameter and adds it to the Query, so reading
		''' one column twice here adds two entries.
		''' </summary>
		<ComVisible(false)>Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumLayout_Fce() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumLayout_Fce, Parameters.NumLayout_Fce)
					' Unlike the where path, no table name is passed when the aggregate parameter
					' is registered.
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Item_Fce() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Item_Fce, Parameters.Item_Fce)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Tipo_Fce() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_Fce, Parameters.Tipo_Fce)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Formula_Fce() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Formula_Fce, Parameters.Formula_Fce)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Fator_Fce() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Fator_Fce, Parameters.Fator_Fce)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property UsrCad() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad, Parameters.UsrCad)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataCad_Fce() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_Fce, Parameters.DataCad_Fce)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Fce() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_Fce, Parameters.UsrAlt_Fce)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataAlt_Fce() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_Fce, Parameters.DataAlt_Fce)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Visivel_Fce() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Visivel_Fce, Parameters.Visivel_Fce)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Anexos() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Anexos, Parameters.Anexos)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property TipoEst_Fce() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.TipoEst_Fce, Parameters.TipoEst_Fce)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Descricao_fce() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_fce, Parameters.Descricao_fce)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	End Class	
	
	''' <summary>
	''' Wraps a JoinParameter that is already held in the joins list and gives per-column join
	''' conditions on it. Its TearOff is built over the JoinParameter itself, not over this wrapper.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
			
		''' <summary>
		''' Created once per JoinClause instance. JoinsProxy builds a new JoinClause on every
		''' indexer read, so this cache lasts only as long as the caller keeps that instance.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If
				return _tearOff
			End Get
		End Property

		''' <summary>
		''' Both result-column methods forward straight to the wrapped JoinParameter, so their
		''' effect outlives this wrapper.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Clears the conditions stored on the JoinParameter and the cached conditions of this
		''' wrapper together, so the cached ones do not point at conditions that have been removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumLayout_Fce_J = Nothing
			Me._Item_Fce_J = Nothing
			Me._Tipo_Fce_J = Nothing
			Me._Formula_Fce_J = Nothing
			Me._Fator_Fce_J = Nothing
			Me._UsrCad_J = Nothing
			Me._DataCad_Fce_J = Nothing
			Me._UsrAlt_Fce_J = Nothing
			Me._DataAlt_Fce_J = Nothing
			Me._Visivel_Fce_J = Nothing
			Me._Anexos_J = Nothing
			Me._TipoEst_Fce_J = Nothing
			Me._Descricao_fce_J = Nothing
		End Sub
		
		''' <summary>
		''' Returns the condition keyed by the source-column text, creating and adding it only when
		''' the key is absent. For an existing key the Operand argument is not applied; the stored
		''' condition is returned as it is.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
			Dim FromColumn as String
			Dim JCondition as JoinCondition
			
			If FromJoinClause Is Nothing Then
				' Without a source clause the key is the bare column name, such as "Item_Fce" for
				' @Item_Fce. That is the same string the TearOff column properties look up.
				FromColumn = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause the key is qualified by that join's alias. For example,
				' alias "E2" and @Item_Fce give "[E2].[Item_Fce]".
				FromColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			
			If Me._joinparameter.JoinConditions.ContainsKey(FromColumn) Then
				JCondition =  Me._joinparameter.JoinConditions(FromColumn)
			Else
				' A new condition gets an empty string and False in the middle, and Nothing as its
				' last argument, where the TearOff properties pass the table name.
				JCondition = New JoinCondition(FromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(JCondition)
			End If

			Return JCondition

		End Function
			

		''' <summary>
		''' Caches the condition that the TearOff returns for this column. All thirteen column
		''' properties below do the same with their own _J field.
		''' </summary>
		Public ReadOnly Property NumLayout_Fce() As JoinCondition
			Get
				If _NumLayout_Fce_J Is Nothing Then
					_NumLayout_Fce_J = TearOff.NumLayout_Fce
				End If
				Return _NumLayout_Fce_J
			End Get
		End Property

		Public ReadOnly Property Item_Fce() As JoinCondition
			Get
				If _Item_Fce_J Is Nothing Then
					_Item_Fce_J = TearOff.Item_Fce
				End If
				Return _Item_Fce_J
			End Get
		End Property

		Public ReadOnly Property Tipo_Fce() As JoinCondition
			Get
				If _Tipo_Fce_J Is Nothing Then
					_Tipo_Fce_J = TearOff.Tipo_Fce
				End If
				Return _Tipo_Fce_J
			End Get
		End Property

		Public ReadOnly Property Formula_Fce() As JoinCondition
			Get
				If _Formula_Fce_J Is Nothing Then
					_Formula_Fce_J = TearOff.Formula_Fce
				End If
				Return _Formula_Fce_J
			End Get
		End Property

		Public ReadOnly Property Fator_Fce() As JoinCondition
			Get
				If _Fator_Fce_J Is Nothing Then
					_Fator_Fce_J = TearOff.Fator_Fce
				End If
				Return _Fator_Fce_J
			End Get
		End Property

		Public ReadOnly Property UsrCad() As JoinCondition
			Get
				If _UsrCad_J Is Nothing Then
					_UsrCad_J = TearOff.UsrCad
				End If
				Return _UsrCad_J
			End Get
		End Property

		Public ReadOnly Property DataCad_Fce() As JoinCondition
			Get
				If _DataCad_Fce_J Is Nothing Then
					_DataCad_Fce_J = TearOff.DataCad_Fce
				End If
				Return _DataCad_Fce_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Fce() As JoinCondition
			Get
				If _UsrAlt_Fce_J Is Nothing Then
					_UsrAlt_Fce_J = TearOff.UsrAlt_Fce
				End If
				Return _UsrAlt_Fce_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_Fce() As JoinCondition
			Get
				If _DataAlt_Fce_J Is Nothing Then
					_DataAlt_Fce_J = TearOff.DataAlt_Fce
				End If
				Return _DataAlt_Fce_J
			End Get
		End Property

		Public ReadOnly Property Visivel_Fce() As JoinCondition
			Get
				If _Visivel_Fce_J Is Nothing Then
					_Visivel_Fce_J = TearOff.Visivel_Fce
				End If
				Return _Visivel_Fce_J
			End Get
		End Property

		Public ReadOnly Property Anexos() As JoinCondition
			Get
				If _Anexos_J Is Nothing Then
					_Anexos_J = TearOff.Anexos
				End If
				Return _Anexos_J
			End Get
		End Property

		Public ReadOnly Property TipoEst_Fce() As JoinCondition
			Get
				If _TipoEst_Fce_J Is Nothing Then
					_TipoEst_Fce_J = TearOff.TipoEst_Fce
				End If
				Return _TipoEst_Fce_J
			End Get
		End Property

		Public ReadOnly Property Descricao_fce() As JoinCondition
			Get
				If _Descricao_fce_J Is Nothing Then
					_Descricao_fce_J = TearOff.Descricao_fce
				End If
				Return _Descricao_fce_J
			End Get
		End Property

		Private _NumLayout_Fce_J As JoinCondition = Nothing
		Private _Item_Fce_J As JoinCondition = Nothing
		Private _Tipo_Fce_J As JoinCondition = Nothing
		Private _Formula_Fce_J As JoinCondition = Nothing
		Private _Fator_Fce_J As JoinCondition = Nothing
		Private _UsrCad_J As JoinCondition = Nothing
		Private _DataCad_Fce_J As JoinCondition = Nothing
		Private _UsrAlt_Fce_J As JoinCondition = Nothing
		Private _DataAlt_Fce_J As JoinCondition = Nothing
		Private _Visivel_Fce_J As JoinCondition = Nothing
		Private _Anexos_J As JoinCondition = Nothing
		Private _TipoEst_Fce_J As JoinCondition = Nothing
		Private _Descricao_fce_J As JoinCondition = Nothing

		Private _joinparameter as JoinParameter
		Private _tearOff As TearOffJoinParameter = Nothing
		
		''' <summary>
		''' Finds or creates one join condition per column in the JoinParameter's dictionary.
		''' Repeated reads, even from different JoinClause wrappers over the same JoinParameter,
		''' return the stored condition.
		''' </summary>
		<ComVisible(false)>Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property NumLayout_Fce() As JoinCondition
				Get
					Dim condicao As JoinCondition
					' The lookup key is the bare column name, which keeps a column to at most one
					' condition per JoinParameter.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumLayout_Fce) Then
				    	condicao = Me._clause.JoinConditions(ColumnNames.NumLayout_Fce)
					Else
						' A new condition uses the column's factory parameter, the Equal operand
						' and the table name "FluxoCxEstrutura" as its last argument, and is then
						' added to the dictionary.
						condicao = new JoinCondition(ColumnNames.NumLayout_Fce, Parameters.NumLayout_Fce, "", WhereParameter.Operand.Equal, False, Nothing, "FluxoCxEstrutura")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Item_Fce() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_Fce) Then
				    	condicao = Me._clause.JoinConditions(ColumnNames.Item_Fce)
					Else
						condicao = new JoinCondition(ColumnNames.Item_Fce, Parameters.Item_Fce, "", WhereParameter.Operand.Equal, False, Nothing, "FluxoCxEstrutura")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Tipo_Fce() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_Fce) Then
				    	condicao = Me._clause.JoinConditions(ColumnNames.Tipo_Fce)
					Else
						condicao = new JoinCondition(ColumnNames.Tipo_Fce, Parameters.Tipo_Fce, "", WhereParameter.Operand.Equal, False, Nothing, "FluxoCxEstrutura")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Formula_Fce() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Formula_Fce) Then
				    	condicao = Me._clause.JoinConditions(ColumnNames.Formula_Fce)
					Else
						condicao = new JoinCondition(ColumnNames.Formula_Fce, Parameters.Formula_Fce, "", WhereParameter.Operand.Equal, False, Nothing, "FluxoCxEstrutura")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Fator_Fce() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Fator_Fce) Then
				    	condicao = Me._clause.JoinConditions(ColumnNames.Fator_Fce)
					Else
						condicao = new JoinCondition(ColumnNames.Fator_Fce, Parameters.Fator_Fce, "", WhereParameter.Operand.Equal, False, Nothing, "FluxoCxEstrutura")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property UsrCad() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad) Then
				    	condicao = Me._clause.JoinConditions(ColumnNames.UsrCad)
					Else
						condicao = new JoinCondition(ColumnNames.UsrCad, Parameters.UsrCad, "", WhereParameter.Operand.Equal, False, Nothing, "FluxoCxEstrutura")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property DataCad_Fce() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_Fce) Then
				    	condicao = Me._clause.JoinConditions(ColumnNames.DataCad_Fce)
					Else
						condicao = new JoinCondition(ColumnNames.DataCad_Fce, Parameters.DataCad_Fce, "", WhereParameter.Operand.Equal, False, Nothing, "FluxoCxEstrutura")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Fce() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_Fce) Then
				    	condicao = Me._clause.JoinConditions(ColumnNames.UsrAlt_Fce)
					Else
						condicao = new JoinCondition(ColumnNames.UsrAlt_Fce, Parameters.UsrAlt_Fce, "", WhereParameter.Operand.Equal, False, Nothing, "FluxoCxEstrutura")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property DataAlt_Fce() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_Fce) Then
				    	condicao = Me._clause.JoinConditions(ColumnNames.DataAlt_Fce)
					Else
						condicao = new JoinCondition(ColumnNames.DataAlt_Fce, Parameters.DataAlt_Fce, "", WhereParameter.Operand.Equal, False, Nothing, "FluxoCxEstrutura")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Visivel_Fce() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Visivel_Fce) Then
				    	condicao = Me._clause.JoinConditions(ColumnNames.Visivel_Fce)
					Else
						condicao = new JoinCondition(ColumnNames.Visivel_Fce, Parameters.Visivel_Fce, "", WhereParameter.Operand.Equal, False, Nothing, "FluxoCxEstrutura")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Anexos() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos) Then
				    	condicao = Me._clause.JoinConditions(ColumnNames.Anexos)
					Else
						condicao = new JoinCondition(ColumnNames.Anexos, Parameters.Anexos, "", WhereParameter.Operand.Equal, False, Nothing, "FluxoCxEstrutura")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property TipoEst_Fce() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoEst_Fce) Then
				    	condicao = Me._clause.JoinConditions(ColumnNames.TipoEst_Fce)
					Else
						condicao = new JoinCondition(ColumnNames.TipoEst_Fce, Parameters.TipoEst_Fce, "", WhereParameter.Operand.Equal, False, Nothing, "FluxoCxEstrutura")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Descricao_fce() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descricao_fce) Then
				    	condicao = Me._clause.JoinConditions(ColumnNames.Descricao_fce)
					Else
						condicao = new JoinCondition(ColumnNames.Descricao_fce, Parameters.Descricao_fce, "", WhereParameter.Operand.Equal, False, Nothing, "FluxoCxEstrutura")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
	End Class

	''' <summary>
	''' The joins list that this entity hands to its Query. Its indexer returns JoinClause wrappers
	''' instead of the raw JoinParameter items of the base list.
	''' </summary>
	<ComVisible(false)>Public Class JoinsProxy
		Inherits ListJoinsParameter
	
		Public Sub New()
			MyBase.New()
		End Sub
		
		''' <summary>
		''' Shadows the base indexer. A known alias gets a new JoinClause around the stored
		''' JoinParameter on every read; an unknown alias gets Nothing, so callers must check for
		''' Nothing before using the result.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					return new JoinClause(MyBase.Item(JoinedAlias))
				else
					return nothing 
				End If
			End Get
		End Property
	End Class

	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Creates the proxy on first access and registers it with the Query in the same step. SetJoins
	''' therefore runs once per entity, and later reads return the same list.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get 
			If _joins Is Nothing Then 
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			return _joins 
		End Get 	 
	End Property


	''' <summary>
	''' Entry point for validating an Info object before any row is touched. It currently runs only
	''' the required-field check, and any exception is rethrown unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objFluxoCxEstruturaInfo As FluxoCxEstruturaInfo)
		
		Try
		
			ValidaDadosNotNull(objFluxoCxEstruturaInfo)
		
		Catch ex As Exception
			
			' A bare Throw keeps the original exception and stack trace, so callers see the
			' ExceptionValoresInvalidos itself.
			Throw
			
		End Try

	End Sub
	
	Private Sub ValidaDELETE(ByVal Item_Fce As String, ByVal NumLayout_Fce As Integer)

	End Sub
	
	''' <summary>
	''' Collects the names of the missing required fields into one comma-terminated list and throws
	''' once for all of them. Formula_Fce, UsrAlt_Fce, DataAlt_Fce and Anexos are not checked; they
	''' are the columns that AddNew and GetInfoData treat as nullable.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objFluxoCxEstruturaInfo As FluxoCxEstruturaInfo)
		
		Dim sValida As String = ""
		
		Try

			' String fields count as missing only when they are Nothing. An empty string passes
			' this check.
			If objFluxoCxEstruturaInfo.Item_Fce Is Nothing Then sValida += "Item_Fce,"
			If objFluxoCxEstruturaInfo.Tipo_Fce Is Nothing Then sValida += "Tipo_Fce,"
			If objFluxoCxEstruturaInfo.UsrCad Is Nothing Then sValida += "UsrCad,"
			If objFluxoCxEstruturaInfo.DataCad_Fce = "#12:00:00 AM#" Then sValida += "DataCad_Fce,"
			If objFluxoCxEstruturaInfo.Descricao_fce Is Nothing Then sValida += "Descricao_fce,"

			' For example, if Item_Fce and UsrCad are Nothing, the exception receives
			' "Item_Fce,UsrCad," with its trailing comma and an empty first argument.
			If sValida <> "" Then
        		Throw New ExceptionValoresInvalidos("", sValida)
			End If
		
		Catch ex As Exception
			
			Throw
			
		End Try
		
	End Sub
	
	''' <summary>
	''' Validates first, so invalid input leaves the recordset untouched. It then writes into the
	''' loaded row with the same key if FindByPrimaryKey finds one, or into a new row otherwise. On
	''' a loaded recordset this updates the matching row in place, and nothing is saved to the
	''' database here.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objFluxoCxEstruturaInfo As FluxoCxEstruturaInfo)
        
		Try
                
			ValidaDados (objFluxoCxEstruturaInfo)
			
			' With no rows loaded there is nothing to search, so a new row is added directly.
			If RowCount <> 0 Then
				' FindByPrimaryKey positions DefaultView; EOF right after it means no loaded row
				' has this key.
				FindByPrimaryKey(objFluxoCxEstruturaInfo)
					
				'não existe referência
				If DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else 'não existe nada no Recordset
				MyBase.AddNew()
			End If
			
			' Key columns and required columns are copied unconditionally. Value-type columns such
			' as Fator_Fce and Visivel_Fce always receive the Info's value, even if it is just the
			' type's default.
			Me.NumLayout_Fce = objFluxoCxEstruturaInfo.NumLayout_Fce
			Me.Item_Fce = objFluxoCxEstruturaInfo.Item_Fce
			Me.Tipo_Fce = objFluxoCxEstruturaInfo.Tipo_Fce
			' For the nullable columns, a null in the Info becomes a database null in the row
			' instead of a default value. The same check repeats for UsrAlt_Fce, DataAlt_Fce and
			' Anexos.
			If objFluxoCxEstruturaInfo.IsColumnNull(objFluxoCxEstruturaInfo.ColumnNames.Formula_Fce) Then
				MyBase.SetColumnNull(objFluxoCxEstruturaInfo.ColumnNames.Formula_Fce)
			Else
				Me.Formula_Fce = objFluxoCxEstruturaInfo.Formula_Fce
			End If
			Me.Fator_Fce = objFluxoCxEstruturaInfo.Fator_Fce
			Me.UsrCad = objFluxoCxEstruturaInfo.UsrCad
			Me.DataCad_Fce = objFluxoCxEstruturaInfo.DataCad_Fce
			If objFluxoCxEstruturaInfo.IsColumnNull(objFluxoCxEstruturaInfo.ColumnNames.UsrAlt_Fce) Then
				MyBase.SetColumnNull(objFluxoCxEstruturaInfo.ColumnNames.UsrAlt_Fce)
			Else
				Me.UsrAlt_Fce = objFluxoCxEstruturaInfo.UsrAlt_Fce
			End If
			If objFluxoCxEstruturaInfo.IsColumnNull(objFluxoCxEstruturaInfo.ColumnNames.DataAlt_Fce) Then
				MyBase.SetColumnNull(objFluxoCxEstruturaInfo.ColumnNames.DataAlt_Fce)
			Else
				Me.DataAlt_Fce = objFluxoCxEstruturaInfo.DataAlt_Fce
			End If
			Me.Visivel_Fce = objFluxoCxEstruturaInfo.Visivel_Fce
			If objFluxoCxEstruturaInfo.IsColumnNull(objFluxoCxEstruturaInfo.ColumnNames.Anexos) Then
				MyBase.SetColumnNull(objFluxoCxEstruturaInfo.ColumnNames.Anexos)
			Else
				Me.Anexos = objFluxoCxEstruturaInfo.Anexos
			End If
			Me.TipoEst_Fce = objFluxoCxEstruturaInfo.TipoEst_Fce
			Me.Descricao_fce = objFluxoCxEstruturaInfo.Descricao_fce

		Catch ex As Exception
			Throw

		End Try
        
	End Sub
    
	''' <summary>
	''' Validation runs before the base Insert, so a missing required field throws
	''' ExceptionValoresInvalidos and MyBase.Insert is never called.
	''' </summary>
	Public Sub Insert(ByVal objFluxoCxEstruturaInfo As FluxoCxEstruturaInfo)
        
		Try
						
			ValidaDados (objFluxoCxEstruturaInfo)
			MyBase.Insert(objFluxoCxEstruturaInfo)
			
		Catch ex As Exception
			Throw
		End Try
        
	End Sub
	
	''' <summary>
	''' Same sequence as Insert: validate, then hand the whole Info to the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objFluxoCxEstruturaInfo As FluxoCxEstruturaInfo)
        
		Try
            
			ValidaDados (objFluxoCxEstruturaInfo)
			MyBase.Alter( objFluxoCxEstruturaInfo )
        
		Catch ex As Exception
			Throw
		End Try
        
	End Sub
    
	
	''' <summary>
	''' Convenience overload that wraps the two key values in an Info with no other fields set and
	''' uses the Info-based Delete.
	''' </summary>
	Public Overloads Sub Delete(ByVal Item_Fce As string, ByVal NumLayout_Fce As Integer)
        
		Dim objFluxoCxEstruturaInfo As New FluxoCxEstruturaInfo
		
		Try
            
        	ValidaDELETE(Item_Fce, NumLayout_Fce)
		    objFluxoCxEstruturaInfo.NumLayout_Fce = NumLayout_Fce
		    objFluxoCxEstruturaInfo.Item_Fce = Item_Fce
        	
			' Calls the overload below, so the base delete and the removal of the loaded row both
			' happen for this key.
			Delete(objFluxoCxEstruturaInfo)
				
		Catch ex As Exception
			Throw
		End Try
        
	End Sub	
    
	''' <summary>
	''' Runs the base Delete for the Info. When rows are loaded, it also removes the row with the
	''' same key from DefaultView, then restores the saved position and filter.
	''' </summary>
	Public Overloads Sub Delete(ByVal objFluxoCxEstruturaInfo As FluxoCxEstruturaInfo)
        
		Dim oFluxoCxEstrutura As FluxoCxEstrutura = New FluxoCxEstrutura()
		
		Try
        
        	ValidaDELETE(objFluxoCxEstruturaInfo.Item_Fce, objFluxoCxEstruturaInfo.NumLayout_Fce)
			' Runs before any change to the loaded view, so an exception here leaves the recordset
			' as it was.
			MyBase.Delete(objFluxoCxEstruturaInfo)

			' With no rows loaded there is no local copy to remove, so only the base delete
			' happens.
			If RowCount <> 0 Then
				' Saves the position and filter because FindByPrimaryKey below moves the current
				' row. RestaurarPosicaoFiltro puts them back afterwards.
				ArmazenarPosicaoEFiltro()		
					
				' A new Info that carries only the two key values is used for the lookup.
				Dim objInfo As FluxoCxEstruturaInfo = New FluxoCxEstruturaInfo
    		    objInfo.NumLayout_Fce = objFluxoCxEstruturaInfo.NumLayout_Fce
		    	objInfo.Item_Fce = objFluxoCxEstruturaInfo.Item_Fce
        	
				FindByPrimaryKey(objInfo)
				
				' EOF after the lookup means no loaded row has this key, and then nothing is
				' removed locally.
				If Not DefaultView.EOF Then
					' Deletes only the current row, which FindByPrimaryKey has just positioned on
					' the matching key.
					DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)			
					' Accepts the change for the current row only, so other pending edits in the
					' recordset are not accepted.
					AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
			
				' Returns the caller to the position and filter saved before the lookup.
				RestaurarPosicaoFiltro()		
			
			End If
						
		Catch ex As Exception
			Throw
		End Try
        
	End Sub
	
	''' <summary>
	''' Inverse of AddNew(info): it copies the current row into a new Info, so a row read here and
	''' passed back to AddNew writes the same values, nulls included.
	''' </summary>
	Public Function GetInfoData() As FluxoCxEstruturaInfo
        
		Dim objFluxoCxEstruturaInfo As New FluxoCxEstruturaInfo
		
		' The fields are copied unless BOF or EOF is true, which is the case when there is no
		' current row. In that case the caller gets a FluxoCxEstruturaInfo with default values and
		' no way to tell it apart from a real row.
		If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then
			objFluxoCxEstruturaInfo.NumLayout_Fce = Me.NumLayout_Fce
			objFluxoCxEstruturaInfo.Item_Fce = Me.Item_Fce
			objFluxoCxEstruturaInfo.Tipo_Fce = Me.Tipo_Fce
			' The four nullable columns are copied only when not null, so a null column leaves the
			' Info's own value for that field untouched. The same check repeats for UsrAlt_Fce,
			' DataAlt_Fce and Anexos.
			If Not IsColumnNull(ColumnNames.Formula_Fce) Then
				objFluxoCxEstruturaInfo.Formula_Fce = Me.Formula_Fce
			End If
			objFluxoCxEstruturaInfo.Fator_Fce = Me.Fator_Fce
			objFluxoCxEstruturaInfo.UsrCad = Me.UsrCad
			objFluxoCxEstruturaInfo.DataCad_Fce = Me.DataCad_Fce
			If Not IsColumnNull(ColumnNames.UsrAlt_Fce) Then
				objFluxoCxEstruturaInfo.UsrAlt_Fce = Me.UsrAlt_Fce
			End If
			If Not IsColumnNull(ColumnNames.DataAlt_Fce) Then
				objFluxoCxEstruturaInfo.DataAlt_Fce = Me.DataAlt_Fce
			End If
			objFluxoCxEstruturaInfo.Visivel_Fce = Me.Visivel_Fce
			If Not IsColumnNull(ColumnNames.Anexos) Then
				objFluxoCxEstruturaInfo.Anexos = Me.Anexos
			End If
			objFluxoCxEstruturaInfo.TipoEst_Fce = Me.TipoEst_Fce
			objFluxoCxEstruturaInfo.Descricao_fce = Me.Descricao_fce
		End If
        
		Return objFluxoCxEstruturaInfo
	End Function
	
End Class
