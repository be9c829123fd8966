' Maps the RecebePgto table onto an ADO recordset-backed entity. Typed and string-valued
' properties read and write the columns of the current row, and the Parameters and ColumnNames
' classes supply the per-column ADO parameters and names that every SQL builder here uses. Loading
' runs through LoadFromSql with SQL text built from QuerySource, while GetInsertCommand,
' GetUpdateCommand and GetDeleteCommand give the base class commands whose parameter order comes
' either from CreateParameters or from the four key columns. AddNew, Insert, Alter, Delete and
' GetInfoData move values between a RecebePgtoInfo and the current row, validating first. The
' nested WhereClause, AggregateClause and JoinClause types build query conditions, and each caches
' one object per column until its reset or clear method empties both the cache and the stored
' conditions.
Imports system
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports system.Data.sqlClient
Imports UAUADODB
Imports system.text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices


''' <summary>
''' Base entity for the RecebePgto table, declared MustInherit so it is only used through a
''' subclass. RecebePgtoColumnNames reads its names from RecebePgto.ColumnNames, and Delete creates
''' a RecebePgto with New, so that name must resolve to a concrete class. All row access goes
''' through the recordset exposed as DefaultView, so every property reads or writes whichever row
''' the cursor is on.
''' </summary>
Public MustInherit Class _RecebePgto
	Inherits SqlClientEntity

        ''' <summary>
        ''' QuerySource is set here before any other member runs, and every SQL string and
        ''' where-parameter built in this class takes the table name from it. Changing it retargets
        ''' LoadAll, LoadByPrimaryKey, the insert, update and delete commands, and the Where
        ''' tear-offs.
        ''' </summary>
        Public Sub New() 
            Me.QuerySource = "RecebePgto"
        End Sub

        ''' <summary>
        ''' Only forwards to the base AddNew, so a row is added with no column filled. The overload
        ''' that takes a RecebePgtoInfo calls MyBase.AddNew itself and then copies the values in.
        ''' </summary>
        Public Overrides Sub AddNew()
            MyBase.AddNew()
            
        End Sub


	''' <summary>
	''' Loads every row of the table into this entity with a plain text query and returns the
	''' Boolean that LoadFromSql gives back.
	''' </summary>
	Public Function LoadAll() As Boolean
		' The SQL below has no placeholders, so Nothing is passed instead of an empty dictionary.
		Dim parameters As ListDictionary = Nothing        

        ' The table name is concatenated here without square brackets, while the other builders in
        ' this class wrap it as [RecebePgto]. With QuerySource set to RecebePgto the text is
        ' SELECT * FROM RecebePgto.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the row whose four key columns match the arguments. The values go into a dictionary of
	''' ADO parameters, the utility turns that dictionary into leading SQL text, and the WHERE
	''' condition comes from GetWherePrimaryKey. The returned Boolean is whatever LoadFromSql
	''' reports for the combined string.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_rpg As Int16, ByVal NumCont_Rpg As Int16, ByVal NumReceb_Rpg As Int32, ByVal Tipo_Rpg As String) As Boolean

		Dim parameters As ListDictionary = New ListDictionary
		' Starts empty on purpose. It is concatenated into sqlSelect before it is filled, and the
		' real condition is appended separately in the LoadFromSql call.
		Dim whereClausePK As String = ""
		' Parameters are added in the order Empresa, NumReceb, Tipo, NumCont, the same order
		' GetDeleteCommand uses. GetPrimaryKeyFields lists the keys as Empresa, NumCont, NumReceb,
		' Tipo, so check both orders when relating the generated condition to these parameters.
		parameters.Add(_RecebePgto.Parameters.Empresa_rpg, Empresa_rpg)
		parameters.Add(_RecebePgto.Parameters.NumReceb_Rpg, NumReceb_Rpg)
		parameters.Add(_RecebePgto.Parameters.Tipo_Rpg, Tipo_Rpg)
		parameters.Add(_RecebePgto.Parameters.NumCont_Rpg, NumCont_Rpg)

		' The text CriaDeclaracaoParametros builds from the dictionary is placed ahead of the
		' SELECT, so the command sent is that text followed by the query, in one string.
		Dim sqlParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' At this point whereClausePK is still empty, so sqlSelect ends in WHERE followed by a
		' space, e.g. SELECT * FROM [RecebePgto] WHERE . The condition reaches the query only when
		' the return statement concatenates whereClausePK again.
		Dim sqlSelect As String = sqlParameters + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereClausePK
		' Fetched after sqlSelect is built, so the condition appears exactly once, through the
		' return statement. Moving this line above the previous one would put the condition into
		' sqlSelect as well and repeat it at the end.
		whereClausePK = Me.GetWherePrimaryKey()


        ' The final text is the parameter declarations, then SELECT * FROM [RecebePgto] WHERE,
        ' then the key condition. The same dictionary of four values is passed along with that
        ' text.
        Return MyBase.LoadFromSql(sqlSelect + whereClausePK, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Created on first use by ColumnNamesCOM and kept for the life of this entity.
	''' </summary>
	Private _columnNamesCOM As RecebePgtoColumnNames

	''' <summary>
	''' Returns one RecebePgtoColumnNames instance per entity, creating it on first call. Each of
	''' its properties returns a constant from RecebePgto.ColumnNames, so the instance carries no
	''' state of its own.
	''' </summary>
	Public Function ColumnNamesCOM() As RecebePgtoColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New RecebePgtoColumnNames()
		End If
		Return _columnNamesCOM
	End Function

	#Region "Function LoadBy"


	#End Region

	#Region "Function LoadByIndex"


	#End Region

	'************************************* Slipe de Código *********************************

		Private fields As MyFields = New MyFields
		#Region "Class MyFields"
		''' <summary>
		''' Holds one Field slot for each of the 23 table columns. The typed properties pass a slot
		''' to GetField together with the column name. Only code in this outer class reaches these
		''' slots, through the private fields instance.
		''' </summary>
		Private Class MyFields
			''' <summary>
			''' Each property below is a plain get and set over its backing Field, with no
			''' validation or conversion.
			''' </summary>
			Public Property Empresa_rpg() As Field
				Get
					Return _Empresa_rpg
				End Get
				Set(ByVal Value As Field)
					_Empresa_rpg = Value
				End Set
			End Property
			Private _Empresa_rpg As Field

			Public Property NumReceb_Rpg() As Field
				Get
					Return _NumReceb_Rpg
				End Get
				Set(ByVal Value As Field)
					_NumReceb_Rpg = Value
				End Set
			End Property
			Private _NumReceb_Rpg As Field

			Public Property Tipo_Rpg() As Field
				Get
					Return _Tipo_Rpg
				End Get
				Set(ByVal Value As Field)
					_Tipo_Rpg = Value
				End Set
			End Property
			Private _Tipo_Rpg As Field

			Public Property NumCont_Rpg() As Field
				Get
					Return _NumCont_Rpg
				End Get
				Set(ByVal Value As Field)
					_NumCont_Rpg = Value
				End Set
			End Property
			Private _NumCont_Rpg As Field

			Public Property BancoChq_Rpg() As Field
				Get
					Return _BancoChq_Rpg
				End Get
				Set(ByVal Value As Field)
					_BancoChq_Rpg = Value
				End Set
			End Property
			Private _BancoChq_Rpg As Field

			Public Property AgenciaChq_Rpg() As Field
				Get
					Return _AgenciaChq_Rpg
				End Get
				Set(ByVal Value As Field)
					_AgenciaChq_Rpg = Value
				End Set
			End Property
			Private _AgenciaChq_Rpg As Field

			Public Property ContaChq_Rpg() As Field
				Get
					Return _ContaChq_Rpg
				End Get
				Set(ByVal Value As Field)
					_ContaChq_Rpg = Value
				End Set
			End Property
			Private _ContaChq_Rpg As Field

			Public Property ProrrogaChq_Rpg() As Field
				Get
					Return _ProrrogaChq_Rpg
				End Get
				Set(ByVal Value As Field)
					_ProrrogaChq_Rpg = Value
				End Set
			End Property
			Private _ProrrogaChq_Rpg As Field

			Public Property Cheque_Rpg() As Field
				Get
					Return _Cheque_Rpg
				End Get
				Set(ByVal Value As Field)
					_Cheque_Rpg = Value
				End Set
			End Property
			Private _Cheque_Rpg As Field

			Public Property DataCad_Rpg() As Field
				Get
					Return _DataCad_Rpg
				End Get
				Set(ByVal Value As Field)
					_DataCad_Rpg = Value
				End Set
			End Property
			Private _DataCad_Rpg As Field

			Public Property Valor_Rpg() As Field
				Get
					Return _Valor_Rpg
				End Get
				Set(ByVal Value As Field)
					_Valor_Rpg = Value
				End Set
			End Property
			Private _Valor_Rpg As Field

			Public Property DescTit_Rpg() As Field
				Get
					Return _DescTit_Rpg
				End Get
				Set(ByVal Value As Field)
					_DescTit_Rpg = Value
				End Set
			End Property
			Private _DescTit_Rpg As Field

			Public Property UserResp_Rpg() As Field
				Get
					Return _UserResp_Rpg
				End Get
				Set(ByVal Value As Field)
					_UserResp_Rpg = Value
				End Set
			End Property
			Private _UserResp_Rpg As Field

			Public Property User_Rpg() As Field
				Get
					Return _User_Rpg
				End Get
				Set(ByVal Value As Field)
					_User_Rpg = Value
				End Set
			End Property
			Private _User_Rpg As Field

			Public Property Status_Rpg() As Field
				Get
					Return _Status_Rpg
				End Get
				Set(ByVal Value As Field)
					_Status_Rpg = Value
				End Set
			End Property
			Private _Status_Rpg As Field

			Public Property BancoDep_Rpg() As Field
				Get
					Return _BancoDep_Rpg
				End Get
				Set(ByVal Value As Field)
					_BancoDep_Rpg = Value
				End Set
			End Property
			Private _BancoDep_Rpg As Field

			Public Property DataDep_Rpg() As Field
				Get
					Return _DataDep_Rpg
				End Get
				Set(ByVal Value As Field)
					_DataDep_Rpg = Value
				End Set
			End Property
			Private _DataDep_Rpg As Field

			Public Property AgenciaDep_Rpg() As Field
				Get
					Return _AgenciaDep_Rpg
				End Get
				Set(ByVal Value As Field)
					_AgenciaDep_Rpg = Value
				End Set
			End Property
			Private _AgenciaDep_Rpg As Field

			Public Property ContaDep_Rpg() As Field
				Get
					Return _ContaDep_Rpg
				End Get
				Set(ByVal Value As Field)
					_ContaDep_Rpg = Value
				End Set
			End Property
			Private _ContaDep_Rpg As Field

			Public Property NumDep_Rpg() As Field
				Get
					Return _NumDep_Rpg
				End Get
				Set(ByVal Value As Field)
					_NumDep_Rpg = Value
				End Set
			End Property
			Private _NumDep_Rpg As Field

			Public Property DataDev_Rpg() As Field
				Get
					Return _DataDev_Rpg
				End Get
				Set(ByVal Value As Field)
					_DataDev_Rpg = Value
				End Set
			End Property
			Private _DataDev_Rpg As Field

			Public Property Cliente_Rpg() As Field
				Get
					Return _Cliente_Rpg
				End Get
				Set(ByVal Value As Field)
					_Cliente_Rpg = Value
				End Set
			End Property
			Private _Cliente_Rpg As Field

			Public Property DataConciliacao_Rpg() As Field
				Get
					Return _DataConciliacao_Rpg
				End Get
				Set(ByVal Value As Field)
					_DataConciliacao_Rpg = Value
				End Set
			End Property
			Private _DataConciliacao_Rpg As Field

		End Class
		#End Region

	''' <summary>
	''' The typed column accessors follow one pattern. GetField resolves the Field for the named
	''' column of the current row, and the type-specific getter or setter reads or writes it. The
	''' CLR type of each accessor matches the SqlDbType given for the same column in Parameters;
	''' here it is Int16 for SmallInt.
	''' </summary>
	Public Overridable Property Empresa_rpg() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_rpg, ColumnNames.Empresa_rpg))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_rpg, ColumnNames.Empresa_rpg), Value)
		End Set
	End Property

	''' <summary>
	''' Int32 accessor matching the Int parameter type of NumReceb_Rpg, one of the four key columns
	''' listed by GetPrimaryKeyFields.
	''' </summary>
	Public Overridable Property NumReceb_Rpg() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumReceb_Rpg, ColumnNames.NumReceb_Rpg))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumReceb_Rpg, ColumnNames.NumReceb_Rpg), Value)
		End Set
	End Property

	''' <summary>
	''' String accessor for the key column Tipo_Rpg, whose parameter is declared VarChar of length
	''' 1. ValidaDadosNotNull rejects a transfer object whose Tipo_Rpg is Nothing.
	''' </summary>
	Public Overridable Property Tipo_Rpg() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Tipo_Rpg, ColumnNames.Tipo_Rpg))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Tipo_Rpg, ColumnNames.Tipo_Rpg), Value)
		End Set
	End Property

	''' <summary>
	''' NumCont_Rpg is a SmallInt key column read as Int16. It is second in GetPrimaryKeyFields but
	''' fourth among the key parameters appended elsewhere in this class.
	''' </summary>
	Public Overridable Property NumCont_Rpg() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.NumCont_Rpg, ColumnNames.NumCont_Rpg))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.NumCont_Rpg, ColumnNames.NumCont_Rpg), Value)
		End Set
	End Property

	''' <summary>
	''' BancoChq_Rpg, like BancoDep_Rpg, is a non-key SmallInt read as Int16. This typed getter does
	''' not test for null itself, so code that may meet a null column checks IsColumnNull first or
	''' reads s_BancoChq_Rpg, which returns String.Empty for null.
	''' </summary>
	Public Overridable Property BancoChq_Rpg() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.BancoChq_Rpg, ColumnNames.BancoChq_Rpg))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.BancoChq_Rpg, ColumnNames.BancoChq_Rpg), Value)
		End Set
	End Property

	Public Overridable Property AgenciaChq_Rpg() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.AgenciaChq_Rpg, ColumnNames.AgenciaChq_Rpg))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.AgenciaChq_Rpg, ColumnNames.AgenciaChq_Rpg), Value)
		End Set
	End Property

	Public Overridable Property ContaChq_Rpg() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ContaChq_Rpg, ColumnNames.ContaChq_Rpg))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.ContaChq_Rpg, ColumnNames.ContaChq_Rpg), Value)
		End Set
	End Property

	''' <summary>
	''' Date accessors such as this one go through GetDateTime and SetDateTime and match the
	''' DateTime parameter type. Null handling is left to IsColumnNull and SetColumnNull, as AddNew
	''' and the string properties show.
	''' </summary>
	Public Overridable Property ProrrogaChq_Rpg() As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.ProrrogaChq_Rpg, ColumnNames.ProrrogaChq_Rpg))
		End Get
		Set(ByVal Value As Date)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.ProrrogaChq_Rpg, ColumnNames.ProrrogaChq_Rpg), Value)
		End Set
	End Property

	Public Overridable Property Cheque_Rpg() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Cheque_Rpg, ColumnNames.Cheque_Rpg))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Cheque_Rpg, ColumnNames.Cheque_Rpg), Value)
		End Set
	End Property

	Public Overridable Property DataCad_Rpg() As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_Rpg, ColumnNames.DataCad_Rpg))
		End Get
		Set(ByVal Value As Date)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_Rpg, ColumnNames.DataCad_Rpg), Value)
		End Set
	End Property

	''' <summary>
	''' Valor_Rpg is exposed as Double and read with GetDouble. Its parameter is the only one built
	''' from the ADO data type enum instead of a SqlDbType value.
	''' </summary>
	Public Overridable Property Valor_Rpg() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_Rpg, ColumnNames.Valor_Rpg))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_Rpg, ColumnNames.Valor_Rpg), Value)
		End Set
	End Property

	''' <summary>
	''' DescTit_Rpg maps to a Text parameter, so this string accessor can carry values far longer
	''' than the VarChar columns.
	''' </summary>
	Public Overridable Property DescTit_Rpg() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.DescTit_Rpg, ColumnNames.DescTit_Rpg))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.DescTit_Rpg, ColumnNames.DescTit_Rpg), Value)
		End Set
	End Property

	Public Overridable Property UserResp_Rpg() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UserResp_Rpg, ColumnNames.UserResp_Rpg))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UserResp_Rpg, ColumnNames.UserResp_Rpg), Value)
		End Set
	End Property

	Public Overridable Property User_Rpg() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.User_Rpg, ColumnNames.User_Rpg))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.User_Rpg, ColumnNames.User_Rpg), Value)
		End Set
	End Property

	''' <summary>
	''' Byte accessor matching the TinyInt parameter type, so the value ranges from 0 to 255.
	''' </summary>
	Public Overridable Property Status_Rpg() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Status_Rpg, ColumnNames.Status_Rpg))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Status_Rpg, ColumnNames.Status_Rpg), Value)
		End Set
	End Property

	Public Overridable Property BancoDep_Rpg() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.BancoDep_Rpg, ColumnNames.BancoDep_Rpg))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.BancoDep_Rpg, ColumnNames.BancoDep_Rpg), Value)
		End Set
	End Property

	Public Overridable Property DataDep_Rpg() As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataDep_Rpg, ColumnNames.DataDep_Rpg))
		End Get
		Set(ByVal Value As Date)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataDep_Rpg, ColumnNames.DataDep_Rpg), Value)
		End Set
	End Property

	Public Overridable Property AgenciaDep_Rpg() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.AgenciaDep_Rpg, ColumnNames.AgenciaDep_Rpg))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.AgenciaDep_Rpg, ColumnNames.AgenciaDep_Rpg), Value)
		End Set
	End Property

	Public Overridable Property ContaDep_Rpg() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ContaDep_Rpg, ColumnNames.ContaDep_Rpg))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.ContaDep_Rpg, ColumnNames.ContaDep_Rpg), Value)
		End Set
	End Property

	''' <summary>
	''' NumDep_Rpg and Cliente_Rpg are the non-key Int columns, both exposed as Int32.
	''' </summary>
	Public Overridable Property NumDep_Rpg() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumDep_Rpg, ColumnNames.NumDep_Rpg))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumDep_Rpg, ColumnNames.NumDep_Rpg), Value)
		End Set
	End Property

	Public Overridable Property DataDev_Rpg() As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataDev_Rpg, ColumnNames.DataDev_Rpg))
		End Get
		Set(ByVal Value As Date)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataDev_Rpg, ColumnNames.DataDev_Rpg), Value)
		End Set
	End Property

	Public Overridable Property Cliente_Rpg() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Cliente_Rpg, ColumnNames.Cliente_Rpg))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Cliente_Rpg, ColumnNames.Cliente_Rpg), Value)
		End Set
	End Property

	''' <summary>
	''' Last of the 23 typed accessors. Each column also appears in MyFields, CreateParameters,
	''' AddNew, GetInfoData, the three clause classes, the string properties, Parameters and
	''' ColumnNames, and all of these need updating together when a column changes.
	''' </summary>
	Public Overridable Property DataConciliacao_Rpg() As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataConciliacao_Rpg, ColumnNames.DataConciliacao_Rpg))
		End Get
		Set(ByVal Value As Date)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataConciliacao_Rpg, ColumnNames.DataConciliacao_Rpg), Value)
		End Set
	End Property


	#Region "Where Clause"
    ''' <summary>
    ''' Created on first read and then kept, so every Where access on this entity shares one
    ''' WhereClause and therefore one set of cached per-column parameters.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause

        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property

		''' <summary>
		''' Stays Nothing until Where is first read. Nothing in this class sets it back to Nothing;
		''' clearing conditions goes through WhereClauseReset.
		''' </summary>
		Private _whereClause As WhereClause = Nothing 
	#End Region	

	#Region "Aggregate Clause"
    ''' <summary>
    ''' Created on first read like Where, so the entity keeps one AggregateClause and one per-column
    ''' cache for its whole life.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause

        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property

		''' <summary>
		''' Nothing until Aggregate is first read.
		''' </summary>
		Private _aggregateClause As AggregateClause = Nothing 
	#End Region	

	''' <summary>
	''' Builds a parameterised INSERT that covers every column. CreateParameters appends the 23
	''' parameters, the loop turns each parameter name into a bracketed column name and a matching
	''' question-mark placeholder, and the two lists are joined into the command text. Column i in
	''' the list therefore always pairs with parameter i.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
	
		' A new command object is created on every call, so the parameter collection starts empty
		' each time.
		Dim cmd As Command = New CommandClass()
		Dim strFields As StringBuilder = New StringBuilder
		Dim strParameter As StringBuilder = New StringBuilder


		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' The parameters must be in place before the loop, because both the column list and the
		' placeholder list are derived from them.
		Me.CreateParameters(cmd)

		Dim p As Parameter
		' Iterates in append order. ADO binds ? placeholders by position, so the order set in
		' CreateParameters decides which value goes into which column.
		For Each p In cmd.Parameters

			strFields.Append("[")
			' The column name is recovered by stripping the @ from the parameter name, so
			' @Valor_Rpg becomes [Valor_Rpg]. This relies on every parameter name being @ followed
			' by the exact column name, which is how the Parameters class names them.
			strFields.Append(p.Name.Replace("@", ""))
			strFields.Append("],")

			' One placeholder per parameter, each followed by a comma that the final formatting
			' trims.
			strParameter.Append("?").Append(",")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each list. With the 23 parameters
		' the text reads INSERT INTO [RecebePgto] ([Empresa_rpg],...,[DataConciliacao_Rpg]) VALUES
		' (?,...,?) with 23 placeholders. An empty list would give a length of -1 and throw, but
		' CreateParameters always appends 23 parameters.
		cmd.CommandText = _
			String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
						strFields.ToString(0, strFields.Length - 1), _
						strParameter.ToString(0, strParameter.Length - 1))

		Return cmd

	End Function
	''' <summary>
	''' Builds an UPDATE over all columns. CreateParameters supplies the same 23 parameters as the
	''' insert, and GetSQLUpdate turns that collection into the command text, so both commands share
	''' one column order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)
		' The parameter collection must be complete before this call, because the SQL text is
		' generated from it.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function
	''' <summary>
	''' Builds the DELETE for one row using only the four key parameters, in the order Empresa,
	''' NumReceb, Tipo, NumCont. The declaration text from the utility is placed before the
	''' statement, and the condition comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim cmd As Command = New CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append(_RecebePgto.Parameters.Empresa_rpg)
		cmd.Parameters.Append(_RecebePgto.Parameters.NumReceb_Rpg)
		cmd.Parameters.Append(_RecebePgto.Parameters.Tipo_Rpg)
		cmd.Parameters.Append(_RecebePgto.Parameters.NumCont_Rpg)

		' CommandText is first set to the declaration text generated from the four parameters. The
		' next line appends the DELETE to it, so the declarations come first in the text that is
		' sent.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' The result is the declarations followed by DELETE FROM [RecebePgto] WHERE and the key
		' condition. The WHERE keyword is literal here, so whatever GetWherePrimaryKey returns is
		' used as the condition exactly as given.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' Appends one parameter per column, 23 in all: the four key columns first, then the other 19
	''' in a fixed order. GetInsertCommand and GetUpdateCommand both depend on this order. A column
	''' that is missing here is left out of the generated insert.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		' Each Parameters property calls CriaADODBAParameter again on every read instead of
		' returning a stored object.
		cmd.Parameters.Append(_RecebePgto.Parameters.Empresa_rpg)
		cmd.Parameters.Append(_RecebePgto.Parameters.NumReceb_Rpg)
		cmd.Parameters.Append(_RecebePgto.Parameters.Tipo_Rpg)
		cmd.Parameters.Append(_RecebePgto.Parameters.NumCont_Rpg)
		cmd.Parameters.Append(_RecebePgto.Parameters.BancoChq_Rpg)
		cmd.Parameters.Append(_RecebePgto.Parameters.AgenciaChq_Rpg)
		cmd.Parameters.Append(_RecebePgto.Parameters.ContaChq_Rpg)
		cmd.Parameters.Append(_RecebePgto.Parameters.ProrrogaChq_Rpg)
		cmd.Parameters.Append(_RecebePgto.Parameters.Cheque_Rpg)
		cmd.Parameters.Append(_RecebePgto.Parameters.DataCad_Rpg)
		cmd.Parameters.Append(_RecebePgto.Parameters.Valor_Rpg)
		cmd.Parameters.Append(_RecebePgto.Parameters.DescTit_Rpg)
		cmd.Parameters.Append(_RecebePgto.Parameters.UserResp_Rpg)
		cmd.Parameters.Append(_RecebePgto.Parameters.User_Rpg)
		cmd.Parameters.Append(_RecebePgto.Parameters.Status_Rpg)
		cmd.Parameters.Append(_RecebePgto.Parameters.BancoDep_Rpg)
		cmd.Parameters.Append(_RecebePgto.Parameters.DataDep_Rpg)
		cmd.Parameters.Append(_RecebePgto.Parameters.AgenciaDep_Rpg)
		cmd.Parameters.Append(_RecebePgto.Parameters.ContaDep_Rpg)
		cmd.Parameters.Append(_RecebePgto.Parameters.NumDep_Rpg)
		cmd.Parameters.Append(_RecebePgto.Parameters.DataDev_Rpg)
		cmd.Parameters.Append(_RecebePgto.Parameters.Cliente_Rpg)
		cmd.Parameters.Append(_RecebePgto.Parameters.DataConciliacao_Rpg)

	End Sub
	''' <summary>
	''' Returns the four key columns in the order Empresa_rpg, NumCont_Rpg, NumReceb_Rpg, Tipo_Rpg.
	''' The key parameters elsewhere in this class are appended as Empresa, NumReceb, Tipo, NumCont,
	''' so check a change to either order against how the base class pairs names with parameters.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
	
		Return New String() {_RecebePgto.ColumnNames.Empresa_rpg, _RecebePgto.ColumnNames.NumCont_Rpg, _RecebePgto.ColumnNames.NumReceb_Rpg, _
		_RecebePgto.ColumnNames.Tipo_Rpg}

	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and then stepping forward, instead
	''' of jumping, so the cost grows with Index. A zero or negative Index lands on the first row.
	''' The method returns nothing; callers read the row through the properties afterwards.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' Forçando uma avaliação
		If Index >= Me.RowCount Then
			' 1. Se o pedido estiver fora do RecordSet, avalia tudo
			Me.Rewind()
			' Index equal to or beyond RowCount steps to the last row and leaves the cursor
			' there. With RowCount 0, Index 0 takes this branch, and the loop from 0 to -2 does
			' nothing beyond the Rewind.
			For t as Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next 

		Elseif Index <= 0 Then
			' 2. Se for menor que zero forca o rewind
			Me.Rewind()
			
		Else
			'' 3. Avalia todos inferiores ao index
			Me.Rewind()
			' Makes Index MoveNext calls after Rewind. For Index 3 the loop runs for t = 0, 1 and
			' 2, and the cursor ends on zero-based row 3, the fourth row. Index 1 takes a single
			' step.
			For t as Integer = 0 To Index - 1
				Me.MoveNext()
			Next 

		End If
		

	End Sub


		#Region "Where Clause"
		''' <summary>
		''' Collects equality conditions on the entity's Query. TearOff registers a new
		''' WhereParameter each time one of its properties is read, while the same-named properties
		''' of this class keep the first one. Repeated reads through this class therefore register a
		''' column only once until WhereClauseReset.
		''' </summary>
		<ComVisible(False)> _
		Public Class WhereClause

			''' <summary>
			''' Keeps the entity so that the tear-off can reach its Query and QuerySource. The
			''' tear-off reads this private field through its own _clause reference.
			''' </summary>
			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
				
			End Sub
	
			''' <summary>
			''' One TearOffWhereParameter per clause, created on first use. It has no per-column
			''' cache, so every property read on it registers a new parameter.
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
			''' <summary>
			''' Each property builds an equality WhereParameter for one column from the column name
			''' and a new parameter from Parameters, adds it to the entity's Query under
			''' QuerySource, and returns it so the caller can set its value. Reading the same
			''' property twice adds two parameters.
			''' </summary>
			<ComVisible(False)> _
			public Class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
		
	
				''' <summary>
				''' For example, reading Empresa_rpg adds a condition on Empresa_rpg with the Equal
				''' operand for the RecebePgto table and returns that WhereParameter.
				''' </summary>
				Public ReadOnly Property Empresa_rpg() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_rpg, Parameters.Empresa_rpg, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumReceb_Rpg() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumReceb_Rpg, Parameters.NumReceb_Rpg, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Tipo_Rpg() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_Rpg, Parameters.Tipo_Rpg, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumCont_Rpg() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCont_Rpg, Parameters.NumCont_Rpg, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,where)
						Return where
					End Get
				End Property

				Public ReadOnly Property BancoChq_Rpg() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.BancoChq_Rpg, Parameters.BancoChq_Rpg, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,where)
						Return where
					End Get
				End Property

				Public ReadOnly Property AgenciaChq_Rpg() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.AgenciaChq_Rpg, Parameters.AgenciaChq_Rpg, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ContaChq_Rpg() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ContaChq_Rpg, Parameters.ContaChq_Rpg, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ProrrogaChq_Rpg() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ProrrogaChq_Rpg, Parameters.ProrrogaChq_Rpg, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Cheque_Rpg() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Cheque_Rpg, Parameters.Cheque_Rpg, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataCad_Rpg() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_Rpg, Parameters.DataCad_Rpg, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Valor_Rpg() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_Rpg, Parameters.Valor_Rpg, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DescTit_Rpg() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.DescTit_Rpg, Parameters.DescTit_Rpg, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UserResp_Rpg() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.UserResp_Rpg, Parameters.UserResp_Rpg, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,where)
						Return where
					End Get
				End Property

				Public ReadOnly Property User_Rpg() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.User_Rpg, Parameters.User_Rpg, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Status_Rpg() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_Rpg, Parameters.Status_Rpg, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,where)
						Return where
					End Get
				End Property

				Public ReadOnly Property BancoDep_Rpg() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.BancoDep_Rpg, Parameters.BancoDep_Rpg, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataDep_Rpg() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.DataDep_Rpg, Parameters.DataDep_Rpg, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,where)
						Return where
					End Get
				End Property

				Public ReadOnly Property AgenciaDep_Rpg() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.AgenciaDep_Rpg, Parameters.AgenciaDep_Rpg, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,where)
						Return where
					End Get
				End Property

				Public ReadOnly Property ContaDep_Rpg() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.ContaDep_Rpg, Parameters.ContaDep_Rpg, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumDep_Rpg() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumDep_Rpg, Parameters.NumDep_Rpg, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataDev_Rpg() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.DataDev_Rpg, Parameters.DataDev_Rpg, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Cliente_Rpg() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Cliente_Rpg, Parameters.Cliente_Rpg, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataConciliacao_Rpg() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.DataConciliacao_Rpg, Parameters.DataConciliacao_Rpg, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource ,where)
						Return where
					End Get
				End Property

				''' <summary>
				''' The owning WhereClause. The properties read its private _entity through this
				''' field, which Visual Basic allows because this class is nested inside
				''' WhereClause.
				''' </summary>
				Private _clause as WhereClause
			End Class
			#End Region	

				''' <summary>
				''' Caches the first parameter taken from the tear-off, so only the first read adds
				''' a condition to the Query. Later reads return the same object and do not touch
				''' the Query.
				''' </summary>
				Public ReadOnly Property Empresa_rpg() As WhereParameter 
					Get
						if _Empresa_rpg_W is Nothing then
							_Empresa_rpg_W = TearOff.Empresa_rpg
						End If
						Return _Empresa_rpg_W
					End Get
				End Property

				Public ReadOnly Property NumReceb_Rpg() As WhereParameter 
					Get
						if _NumReceb_Rpg_W is Nothing then
							_NumReceb_Rpg_W = TearOff.NumReceb_Rpg
						End If
						Return _NumReceb_Rpg_W
					End Get
				End Property

				Public ReadOnly Property Tipo_Rpg() As WhereParameter 
					Get
						if _Tipo_Rpg_W is Nothing then
							_Tipo_Rpg_W = TearOff.Tipo_Rpg
						End If
						Return _Tipo_Rpg_W
					End Get
				End Property

				Public ReadOnly Property NumCont_Rpg() As WhereParameter 
					Get
						if _NumCont_Rpg_W is Nothing then
							_NumCont_Rpg_W = TearOff.NumCont_Rpg
						End If
						Return _NumCont_Rpg_W
					End Get
				End Property

				Public ReadOnly Property BancoChq_Rpg() As WhereParameter 
					Get
						if _BancoChq_Rpg_W is Nothing then
							_BancoChq_Rpg_W = TearOff.BancoChq_Rpg
						End If
						Return _BancoChq_Rpg_W
					End Get
				End Property

				Public ReadOnly Property AgenciaChq_Rpg() As WhereParameter 
					Get
						if _AgenciaChq_Rpg_W is Nothing then
							_AgenciaChq_Rpg_W = TearOff.AgenciaChq_Rpg
						End If
						Return _AgenciaChq_Rpg_W
					End Get
				End Property

				Public ReadOnly Property ContaChq_Rpg() As WhereParameter 
					Get
						if _ContaChq_Rpg_W is Nothing then
							_ContaChq_Rpg_W = TearOff.ContaChq_Rpg
						End If
						Return _ContaChq_Rpg_W
					End Get
				End Property

				Public ReadOnly Property ProrrogaChq_Rpg() As WhereParameter 
					Get
						if _ProrrogaChq_Rpg_W is Nothing then
							_ProrrogaChq_Rpg_W = TearOff.ProrrogaChq_Rpg
						End If
						Return _ProrrogaChq_Rpg_W
					End Get
				End Property

				Public ReadOnly Property Cheque_Rpg() As WhereParameter 
					Get
						if _Cheque_Rpg_W is Nothing then
							_Cheque_Rpg_W = TearOff.Cheque_Rpg
						End If
						Return _Cheque_Rpg_W
					End Get
				End Property

				Public ReadOnly Property DataCad_Rpg() As WhereParameter 
					Get
						if _DataCad_Rpg_W is Nothing then
							_DataCad_Rpg_W = TearOff.DataCad_Rpg
						End If
						Return _DataCad_Rpg_W
					End Get
				End Property

				Public ReadOnly Property Valor_Rpg() As WhereParameter 
					Get
						if _Valor_Rpg_W is Nothing then
							_Valor_Rpg_W = TearOff.Valor_Rpg
						End If
						Return _Valor_Rpg_W
					End Get
				End Property

				Public ReadOnly Property DescTit_Rpg() As WhereParameter 
					Get
						if _DescTit_Rpg_W is Nothing then
							_DescTit_Rpg_W = TearOff.DescTit_Rpg
						End If
						Return _DescTit_Rpg_W
					End Get
				End Property

				Public ReadOnly Property UserResp_Rpg() As WhereParameter 
					Get
						if _UserResp_Rpg_W is Nothing then
							_UserResp_Rpg_W = TearOff.UserResp_Rpg
						End If
						Return _UserResp_Rpg_W
					End Get
				End Property

				Public ReadOnly Property User_Rpg() As WhereParameter 
					Get
						if _User_Rpg_W is Nothing then
							_User_Rpg_W = TearOff.User_Rpg
						End If
						Return _User_Rpg_W
					End Get
				End Property

				Public ReadOnly Property Status_Rpg() As WhereParameter 
					Get
						if _Status_Rpg_W is Nothing then
							_Status_Rpg_W = TearOff.Status_Rpg
						End If
						Return _Status_Rpg_W
					End Get
				End Property

				Public ReadOnly Property BancoDep_Rpg() As WhereParameter 
					Get
						if _BancoDep_Rpg_W is Nothing then
							_BancoDep_Rpg_W = TearOff.BancoDep_Rpg
						End If
						Return _BancoDep_Rpg_W
					End Get
				End Property

				Public ReadOnly Property DataDep_Rpg() As WhereParameter 
					Get
						if _DataDep_Rpg_W is Nothing then
							_DataDep_Rpg_W = TearOff.DataDep_Rpg
						End If
						Return _DataDep_Rpg_W
					End Get
				End Property

				Public ReadOnly Property AgenciaDep_Rpg() As WhereParameter 
					Get
						if _AgenciaDep_Rpg_W is Nothing then
							_AgenciaDep_Rpg_W = TearOff.AgenciaDep_Rpg
						End If
						Return _AgenciaDep_Rpg_W
					End Get
				End Property

				Public ReadOnly Property ContaDep_Rpg() As WhereParameter 
					Get
						if _ContaDep_Rpg_W is Nothing then
							_ContaDep_Rpg_W = TearOff.ContaDep_Rpg
						End If
						Return _ContaDep_Rpg_W
					End Get
				End Property

				Public ReadOnly Property NumDep_Rpg() As WhereParameter 
					Get
						if _NumDep_Rpg_W is Nothing then
							_NumDep_Rpg_W = TearOff.NumDep_Rpg
						End If
						Return _NumDep_Rpg_W
					End Get
				End Property

				Public ReadOnly Property DataDev_Rpg() As WhereParameter 
					Get
						if _DataDev_Rpg_W is Nothing then
							_DataDev_Rpg_W = TearOff.DataDev_Rpg
						End If
						Return _DataDev_Rpg_W
					End Get
				End Property

				Public ReadOnly Property Cliente_Rpg() As WhereParameter 
					Get
						if _Cliente_Rpg_W is Nothing then
							_Cliente_Rpg_W = TearOff.Cliente_Rpg
						End If
						Return _Cliente_Rpg_W
					End Get
				End Property

				Public ReadOnly Property DataConciliacao_Rpg() As WhereParameter 
					Get
						if _DataConciliacao_Rpg_W is Nothing then
							_DataConciliacao_Rpg_W = TearOff.DataConciliacao_Rpg
						End If
						Return _DataConciliacao_Rpg_W
					End Get
				End Property

			''' <summary>
			''' Per-column cache for the properties above. Nothing means no condition has been
			''' registered for that column through these properties since the last reset.
			''' </summary>
			Private _Empresa_rpg_W As WhereParameter = Nothing
			Private _NumReceb_Rpg_W As WhereParameter = Nothing
			Private _Tipo_Rpg_W As WhereParameter = Nothing
			Private _NumCont_Rpg_W As WhereParameter = Nothing
			Private _BancoChq_Rpg_W As WhereParameter = Nothing
			Private _AgenciaChq_Rpg_W As WhereParameter = Nothing
			Private _ContaChq_Rpg_W As WhereParameter = Nothing
			Private _ProrrogaChq_Rpg_W As WhereParameter = Nothing
			Private _Cheque_Rpg_W As WhereParameter = Nothing
			Private _DataCad_Rpg_W As WhereParameter = Nothing
			Private _Valor_Rpg_W As WhereParameter = Nothing
			Private _DescTit_Rpg_W As WhereParameter = Nothing
			Private _UserResp_Rpg_W As WhereParameter = Nothing
			Private _User_Rpg_W As WhereParameter = Nothing
			Private _Status_Rpg_W As WhereParameter = Nothing
			Private _BancoDep_Rpg_W As WhereParameter = Nothing
			Private _DataDep_Rpg_W As WhereParameter = Nothing
			Private _AgenciaDep_Rpg_W As WhereParameter = Nothing
			Private _ContaDep_Rpg_W As WhereParameter = Nothing
			Private _NumDep_Rpg_W As WhereParameter = Nothing
			Private _DataDev_Rpg_W As WhereParameter = Nothing
			Private _Cliente_Rpg_W As WhereParameter = Nothing
			Private _DataConciliacao_Rpg_W As WhereParameter = Nothing

			''' <summary>
			''' Sets every cached parameter to Nothing and then calls FlushWhereParameters on the
			''' Query. Both steps are needed: if the Query were flushed but the cache kept, the
			''' properties would keep returning cached objects without registering them again, and
			''' those conditions would be missing from the next query.
			''' </summary>
			Public Sub WhereClauseReset()

			_Empresa_rpg_W = Nothing
			_NumReceb_Rpg_W = Nothing
			_Tipo_Rpg_W = Nothing
			_NumCont_Rpg_W = Nothing
			_BancoChq_Rpg_W = Nothing
			_AgenciaChq_Rpg_W = Nothing
			_ContaChq_Rpg_W = Nothing
			_ProrrogaChq_Rpg_W = Nothing
			_Cheque_Rpg_W = Nothing
			_DataCad_Rpg_W = Nothing
			_Valor_Rpg_W = Nothing
			_DescTit_Rpg_W = Nothing
			_UserResp_Rpg_W = Nothing
			_User_Rpg_W = Nothing
			_Status_Rpg_W = Nothing
			_BancoDep_Rpg_W = Nothing
			_DataDep_Rpg_W = Nothing
			_AgenciaDep_Rpg_W = Nothing
			_ContaDep_Rpg_W = Nothing
			_NumDep_Rpg_W = Nothing
			_DataDev_Rpg_W = Nothing
			_Cliente_Rpg_W = Nothing
			_DataConciliacao_Rpg_W = Nothing
				' Runs after all 23 cache fields are cleared, so any later property read registers
				' a new condition.
				Me._entity.Query.FlushWhereParameters()
			End Sub
		
			''' <summary>
			''' The entity whose Query receives the conditions; it is set once, in the constructor.
			''' </summary>
			Private _entity As BusinessEntity
			Private _tearOff As TearOffWhereParameter
		End Class
		#End Region	

		#Region "Aggregate Clause"
		''' <summary>
		''' Mirrors WhereClause for aggregates. The tear-off registers a new AggregateParameter with
		''' the Query on every read, and the properties of this class keep the first one per column
		''' until AggregateClauseReset.
		''' </summary>
		<ComVisible(False)> _
		Public Class AggregateClause

			''' <summary>
			''' Stores the entity whose Query receives the aggregate parameters.
			''' </summary>
			Public Sub New(ByVal entity As BusinessEntity)
				Me._entity = entity
			End Sub
	
			''' <summary>
			''' Created on first read and then reused.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffAggregateParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffAggregateParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			#Region "AggregateParameter TearOff's"
			''' <summary>
			''' Each property builds an AggregateParameter from the column name and a new Parameters
			''' entry, passes it to AddAggregateParameter, and returns it for the caller to
			''' configure. Unlike the where tear-off, it does not pass QuerySource.
			''' </summary>
			<ComVisible(False)> _
			Public Class TearOffAggregateParameter

				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub
		
		
				''' <summary>
				''' Reading this property twice adds two aggregate parameters for Empresa_rpg.
				''' </summary>
				Public ReadOnly Property Empresa_rpg() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_rpg, Parameters.Empresa_rpg)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where

					End Get
				End Property

				Public ReadOnly Property NumReceb_Rpg() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumReceb_Rpg, Parameters.NumReceb_Rpg)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where

					End Get
				End Property

				Public ReadOnly Property Tipo_Rpg() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_Rpg, Parameters.Tipo_Rpg)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where

					End Get
				End Property

				Public ReadOnly Property NumCont_Rpg() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCont_Rpg, Parameters.NumCont_Rpg)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where

					End Get
				End Property

				Public ReadOnly Property BancoChq_Rpg() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BancoChq_Rpg, Parameters.BancoChq_Rpg)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where

					End Get
				End Property

				Public ReadOnly Property AgenciaChq_Rpg() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AgenciaChq_Rpg, Parameters.AgenciaChq_Rpg)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where

					End Get
				End Property

				Public ReadOnly Property ContaChq_Rpg() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContaChq_Rpg, Parameters.ContaChq_Rpg)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where

					End Get
				End Property

				Public ReadOnly Property ProrrogaChq_Rpg() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProrrogaChq_Rpg, Parameters.ProrrogaChq_Rpg)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where

					End Get
				End Property

				Public ReadOnly Property Cheque_Rpg() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cheque_Rpg, Parameters.Cheque_Rpg)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where

					End Get
				End Property

				Public ReadOnly Property DataCad_Rpg() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_Rpg, Parameters.DataCad_Rpg)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where

					End Get
				End Property

				Public ReadOnly Property Valor_Rpg() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_Rpg, Parameters.Valor_Rpg)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where

					End Get
				End Property

				Public ReadOnly Property DescTit_Rpg() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescTit_Rpg, Parameters.DescTit_Rpg)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where

					End Get
				End Property

				Public ReadOnly Property UserResp_Rpg() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UserResp_Rpg, Parameters.UserResp_Rpg)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where

					End Get
				End Property

				Public ReadOnly Property User_Rpg() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.User_Rpg, Parameters.User_Rpg)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where

					End Get
				End Property

				Public ReadOnly Property Status_Rpg() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_Rpg, Parameters.Status_Rpg)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where

					End Get
				End Property

				Public ReadOnly Property BancoDep_Rpg() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BancoDep_Rpg, Parameters.BancoDep_Rpg)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where

					End Get
				End Property

				Public ReadOnly Property DataDep_Rpg() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataDep_Rpg, Parameters.DataDep_Rpg)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where

					End Get
				End Property

				Public ReadOnly Property AgenciaDep_Rpg() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AgenciaDep_Rpg, Parameters.AgenciaDep_Rpg)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where

					End Get
				End Property

				Public ReadOnly Property ContaDep_Rpg() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContaDep_Rpg, Parameters.ContaDep_Rpg)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where

					End Get
				End Property

				Public ReadOnly Property NumDep_Rpg() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumDep_Rpg, Parameters.NumDep_Rpg)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where

					End Get
				End Property

				Public ReadOnly Property DataDev_Rpg() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataDev_Rpg, Parameters.DataDev_Rpg)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where

					End Get
				End Property

				Public ReadOnly Property Cliente_Rpg() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cliente_Rpg, Parameters.Cliente_Rpg)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where

					End Get
				End Property

				Public ReadOnly Property DataConciliacao_Rpg() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataConciliacao_Rpg, Parameters.DataConciliacao_Rpg)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where

					End Get
				End Property


				''' <summary>
				''' The owning AggregateClause, used to reach its private _entity.
				''' </summary>
				Private _clause as AggregateClause
			End Class
			#End Region	

			''' <summary>
			''' The first read registers a parameter through TearOff and caches it. Later reads
			''' return the cached parameter without adding another.
			''' </summary>
			Public ReadOnly Property Empresa_rpg() As AggregateParameter 
				Get
					If _Empresa_rpg_W Is Nothing Then
						_Empresa_rpg_W = TearOff.Empresa_rpg
					End If
					Return _Empresa_rpg_W
				End Get
			End Property

			Public ReadOnly Property NumReceb_Rpg() As AggregateParameter 
				Get
					If _NumReceb_Rpg_W Is Nothing Then
						_NumReceb_Rpg_W = TearOff.NumReceb_Rpg
					End If
					Return _NumReceb_Rpg_W
				End Get
			End Property

			Public ReadOnly Property Tipo_Rpg() As AggregateParameter 
				Get
					If _Tipo_Rpg_W Is Nothing Then
						_Tipo_Rpg_W = TearOff.Tipo_Rpg
					End If
					Return _Tipo_Rpg_W
				End Get
			End Property

			Public ReadOnly Property NumCont_Rpg() As AggregateParameter 
				Get
					If _NumCont_Rpg_W Is Nothing Then
						_NumCont_Rpg_W = TearOff.NumCont_Rpg
					End If
					Return _NumCont_Rpg_W
				End Get
			End Property

			Public ReadOnly Property BancoChq_Rpg() As AggregateParameter 
				Get
					If _BancoChq_Rpg_W Is Nothing Then
						_BancoChq_Rpg_W = TearOff.BancoChq_Rpg
					End If
					Return _BancoChq_Rpg_W
				End Get
			End Property

			Public ReadOnly Property AgenciaChq_Rpg() As AggregateParameter 
				Get
					If _AgenciaChq_Rpg_W Is Nothing Then
						_AgenciaChq_Rpg_W = TearOff.AgenciaChq_Rpg
					End If
					Return _AgenciaChq_Rpg_W
				End Get
			End Property

			Public ReadOnly Property ContaChq_Rpg() As AggregateParameter 
				Get
					If _ContaChq_Rpg_W Is Nothing Then
						_ContaChq_Rpg_W = TearOff.ContaChq_Rpg
					End If
					Return _ContaChq_Rpg_W
				End Get
			End Property

			Public ReadOnly Property ProrrogaChq_Rpg() As AggregateParameter 
				Get
					If _ProrrogaChq_Rpg_W Is Nothing Then
						_ProrrogaChq_Rpg_W = TearOff.ProrrogaChq_Rpg
					End If
					Return _ProrrogaChq_Rpg_W
				End Get
			End Property

			Public ReadOnly Property Cheque_Rpg() As AggregateParameter 
				Get
					If _Cheque_Rpg_W Is Nothing Then
						_Cheque_Rpg_W = TearOff.Cheque_Rpg
					End If
					Return _Cheque_Rpg_W
				End Get
			End Property

			Public ReadOnly Property DataCad_Rpg() As AggregateParameter 
				Get
					If _DataCad_Rpg_W Is Nothing Then
						_DataCad_Rpg_W = TearOff.DataCad_Rpg
					End If
					Return _DataCad_Rpg_W
				End Get
			End Property

			Public ReadOnly Property Valor_Rpg() As AggregateParameter 
				Get
					If _Valor_Rpg_W Is Nothing Then
						_Valor_Rpg_W = TearOff.Valor_Rpg
					End If
					Return _Valor_Rpg_W
				End Get
			End Property

			Public ReadOnly Property DescTit_Rpg() As AggregateParameter 
				Get
					If _DescTit_Rpg_W Is Nothing Then
						_DescTit_Rpg_W = TearOff.DescTit_Rpg
					End If
					Return _DescTit_Rpg_W
				End Get
			End Property

			Public ReadOnly Property UserResp_Rpg() As AggregateParameter 
				Get
					If _UserResp_Rpg_W Is Nothing Then
						_UserResp_Rpg_W = TearOff.UserResp_Rpg
					End If
					Return _UserResp_Rpg_W
				End Get
			End Property

			Public ReadOnly Property User_Rpg() As AggregateParameter 
				Get
					If _User_Rpg_W Is Nothing Then
						_User_Rpg_W = TearOff.User_Rpg
					End If
					Return _User_Rpg_W
				End Get
			End Property

			Public ReadOnly Property Status_Rpg() As AggregateParameter 
				Get
					If _Status_Rpg_W Is Nothing Then
						_Status_Rpg_W = TearOff.Status_Rpg
					End If
					Return _Status_Rpg_W
				End Get
			End Property

			Public ReadOnly Property BancoDep_Rpg() As AggregateParameter 
				Get
					If _BancoDep_Rpg_W Is Nothing Then
						_BancoDep_Rpg_W = TearOff.BancoDep_Rpg
					End If
					Return _BancoDep_Rpg_W
				End Get
			End Property

			Public ReadOnly Property DataDep_Rpg() As AggregateParameter 
				Get
					If _DataDep_Rpg_W Is Nothing Then
						_DataDep_Rpg_W = TearOff.DataDep_Rpg
					End If
					Return _DataDep_Rpg_W
				End Get
			End Property

			Public ReadOnly Property AgenciaDep_Rpg() As AggregateParameter 
				Get
					If _AgenciaDep_Rpg_W Is Nothing Then
						_AgenciaDep_Rpg_W = TearOff.AgenciaDep_Rpg
					End If
					Return _AgenciaDep_Rpg_W
				End Get
			End Property

			Public ReadOnly Property ContaDep_Rpg() As AggregateParameter 
				Get
					If _ContaDep_Rpg_W Is Nothing Then
						_ContaDep_Rpg_W = TearOff.ContaDep_Rpg
					End If
					Return _ContaDep_Rpg_W
				End Get
			End Property

			Public ReadOnly Property NumDep_Rpg() As AggregateParameter 
				Get
					If _NumDep_Rpg_W Is Nothing Then
						_NumDep_Rpg_W = TearOff.NumDep_Rpg
					End If
					Return _NumDep_Rpg_W
				End Get
			End Property

			Public ReadOnly Property DataDev_Rpg() As AggregateParameter 
				Get
					If _DataDev_Rpg_W Is Nothing Then
						_DataDev_Rpg_W = TearOff.DataDev_Rpg
					End If
					Return _DataDev_Rpg_W
				End Get
			End Property

			Public ReadOnly Property Cliente_Rpg() As AggregateParameter 
				Get
					If _Cliente_Rpg_W Is Nothing Then
						_Cliente_Rpg_W = TearOff.Cliente_Rpg
					End If
					Return _Cliente_Rpg_W
				End Get
			End Property

			Public ReadOnly Property DataConciliacao_Rpg() As AggregateParameter 
				Get
					If _DataConciliacao_Rpg_W Is Nothing Then
						_DataConciliacao_Rpg_W = TearOff.DataConciliacao_Rpg
					End If
					Return _DataConciliacao_Rpg_W
				End Get
			End Property

			''' <summary>
			''' Cache fields for the properties above. Each is Nothing until its property is first
			''' read, and again after AggregateClauseReset.
			''' </summary>
			Private _Empresa_rpg_W As AggregateParameter = Nothing
			Private _NumReceb_Rpg_W As AggregateParameter = Nothing
			Private _Tipo_Rpg_W As AggregateParameter = Nothing
			Private _NumCont_Rpg_W As AggregateParameter = Nothing
			Private _BancoChq_Rpg_W As AggregateParameter = Nothing
			Private _AgenciaChq_Rpg_W As AggregateParameter = Nothing
			Private _ContaChq_Rpg_W As AggregateParameter = Nothing
			Private _ProrrogaChq_Rpg_W As AggregateParameter = Nothing
			Private _Cheque_Rpg_W As AggregateParameter = Nothing
			Private _DataCad_Rpg_W As AggregateParameter = Nothing
			Private _Valor_Rpg_W As AggregateParameter = Nothing
			Private _DescTit_Rpg_W As AggregateParameter = Nothing
			Private _UserResp_Rpg_W As AggregateParameter = Nothing
			Private _User_Rpg_W As AggregateParameter = Nothing
			Private _Status_Rpg_W As AggregateParameter = Nothing
			Private _BancoDep_Rpg_W As AggregateParameter = Nothing
			Private _DataDep_Rpg_W As AggregateParameter = Nothing
			Private _AgenciaDep_Rpg_W As AggregateParameter = Nothing
			Private _ContaDep_Rpg_W As AggregateParameter = Nothing
			Private _NumDep_Rpg_W As AggregateParameter = Nothing
			Private _DataDev_Rpg_W As AggregateParameter = Nothing
			Private _Cliente_Rpg_W As AggregateParameter = Nothing
			Private _DataConciliacao_Rpg_W As AggregateParameter = Nothing

			''' <summary>
			''' Uses the same two-step reset as WhereClauseReset. All 23 cached fields are set to
			''' Nothing, then FlushAggregateParameters is called, so the next property read
			''' registers a new aggregate.
			''' </summary>
			Public Sub AggregateClauseReset()

			_Empresa_rpg_W = Nothing
			_NumReceb_Rpg_W = Nothing
			_Tipo_Rpg_W = Nothing
			_NumCont_Rpg_W = Nothing
			_BancoChq_Rpg_W = Nothing
			_AgenciaChq_Rpg_W = Nothing
			_ContaChq_Rpg_W = Nothing
			_ProrrogaChq_Rpg_W = Nothing
			_Cheque_Rpg_W = Nothing
			_DataCad_Rpg_W = Nothing
			_Valor_Rpg_W = Nothing
			_DescTit_Rpg_W = Nothing
			_UserResp_Rpg_W = Nothing
			_User_Rpg_W = Nothing
			_Status_Rpg_W = Nothing
			_BancoDep_Rpg_W = Nothing
			_DataDep_Rpg_W = Nothing
			_AgenciaDep_Rpg_W = Nothing
			_ContaDep_Rpg_W = Nothing
			_NumDep_Rpg_W = Nothing
			_DataDev_Rpg_W = Nothing
			_Cliente_Rpg_W = Nothing
			_DataConciliacao_Rpg_W = Nothing
			Me._entity.Query.FlushAggregateParameters()
		End Sub

			''' <summary>
			''' Set once, in the constructor.
			''' </summary>
			Private _entity As BusinessEntity
			Private _tearOff As TearOffAggregateParameter
		End Class
		#End Region	

	#Region "Where Clause"
	#End Region	

	#Region "Fields Strings"
       
	#End Region	

	''' <summary>
	''' Creates the JoinsProxy on first read and passes it to Query.SetJoins only then. Later reads
	''' return the same proxy, so SetJoins is called at most once per entity.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy	
		Get
			If Me._joins Is Nothing Then
				_joins = new JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
	
			Return Me._joins
		End Get
 	End Property


     ''' <summary>
     ''' Nothing until Joins is first read, and set only there.
     ''' </summary>
     Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Validation step used by AddNew, Insert and Alter. It runs only the not-null check.
	''' </summary>
	Private Sub ValidaDados(ByVal objRecebePgtoInfo As RecebePgtoInfo)
		Try
			ValidaDadosNotNull(objRecebePgtoInfo)
		Catch ex As Exception
			' Throw with no argument rethrows the same exception with its stack trace, so the Try
			' block does not change what the caller receives.
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Empresa_rpg As Int16, ByVal NumCont_Rpg As Int16, ByVal NumReceb_Rpg As Int32, ByVal Tipo_Rpg As String)

	End Sub

	''' <summary>
	''' Builds a comma-terminated list of required fields that are Nothing, and throws
	''' ExceptionValoresInvalidos with that list when it is not empty. Only Tipo_Rpg is checked, so
	''' a transfer object whose Tipo_Rpg is Nothing produces the list Tipo_Rpg, with its trailing
	''' comma.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objRecebePgtoInfo As RecebePgtoInfo)
		Dim camposInvalidos As String = ""
		Try
			' Is Nothing tests only for a null reference, so a Tipo_Rpg holding an empty string
			' passes.
			If objRecebePgtoInfo.Tipo_Rpg Is Nothing Then
				camposInvalidos += "Tipo_Rpg,"
			End If

			' The throw comes after all checks, so one exception reports every invalid field
			' listed above.
			If camposInvalidos <> "" Then
				Throw New ExceptionValoresInvalidos("", camposInvalidos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Loads a transfer object into this entity. After validation it either reuses a loaded row
	''' with the same key or adds a new row, then writes the four key columns and copies every other
	''' column. A column marked null on the info object becomes a null column here.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objRecebePgtoInfo As RecebePgtoInfo)
		Try
			ValidaDados(objRecebePgtoInfo)

			' With no rows loaded, the search is skipped and a row is always added. With rows
			' loaded, FindByPrimaryKey is tried first, so a matching row is overwritten instead of
			' duplicated.
			If MyBase.RowCount <> 0 Then
				' FindByPrimaryKey receives the whole info object. The EOF test right after it is
				' the only check of whether a match was found.
				MyBase.FindByPrimaryKey(objRecebePgtoInfo)
				' EOF after the search means no loaded row has this key, so a new row is added.
				' Otherwise the assignments below write to whatever row the search left current.
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' The key columns are copied without a null check, so they always take the info
			' object's values, even onto a row that was found by that same key.
			Me.Empresa_rpg = objRecebePgtoInfo.Empresa_rpg
			Me.NumReceb_Rpg = objRecebePgtoInfo.NumReceb_Rpg
			Me.Tipo_Rpg = objRecebePgtoInfo.Tipo_Rpg
			Me.NumCont_Rpg = objRecebePgtoInfo.NumCont_Rpg

			' For each non-key column, the info object's IsColumnNull chooses between
			' SetColumnNull and assigning the typed value. The column name given to both calls
			' comes from the info object's ColumnNames, so it must match this entity's column
			' names.
			If objRecebePgtoInfo.IsColumnNull(objRecebePgtoInfo.ColumnNames().BancoChq_Rpg) Then
				MyBase.SetColumnNull(objRecebePgtoInfo.ColumnNames().BancoChq_Rpg)
			Else
				Me.BancoChq_Rpg = objRecebePgtoInfo.BancoChq_Rpg
			End If
			If objRecebePgtoInfo.IsColumnNull(objRecebePgtoInfo.ColumnNames().AgenciaChq_Rpg) Then
				MyBase.SetColumnNull(objRecebePgtoInfo.ColumnNames().AgenciaChq_Rpg)
			Else
				Me.AgenciaChq_Rpg = objRecebePgtoInfo.AgenciaChq_Rpg
			End If
			If objRecebePgtoInfo.IsColumnNull(objRecebePgtoInfo.ColumnNames().ContaChq_Rpg) Then
				MyBase.SetColumnNull(objRecebePgtoInfo.ColumnNames().ContaChq_Rpg)
			Else
				Me.ContaChq_Rpg = objRecebePgtoInfo.ContaChq_Rpg
			End If
			If objRecebePgtoInfo.IsColumnNull(objRecebePgtoInfo.ColumnNames().ProrrogaChq_Rpg) Then
				MyBase.SetColumnNull(objRecebePgtoInfo.ColumnNames().ProrrogaChq_Rpg)
			Else
				Me.ProrrogaChq_Rpg = objRecebePgtoInfo.ProrrogaChq_Rpg
			End If
			If objRecebePgtoInfo.IsColumnNull(objRecebePgtoInfo.ColumnNames().Cheque_Rpg) Then
				MyBase.SetColumnNull(objRecebePgtoInfo.ColumnNames().Cheque_Rpg)
			Else
				Me.Cheque_Rpg = objRecebePgtoInfo.Cheque_Rpg
			End If
			If objRecebePgtoInfo.IsColumnNull(objRecebePgtoInfo.ColumnNames().DataCad_Rpg) Then
				MyBase.SetColumnNull(objRecebePgtoInfo.ColumnNames().DataCad_Rpg)
			Else
				Me.DataCad_Rpg = objRecebePgtoInfo.DataCad_Rpg
			End If
			' Valor_Rpg follows the same rule: a null amount on the info object becomes a null
			' column, not 0.
			If objRecebePgtoInfo.IsColumnNull(objRecebePgtoInfo.ColumnNames().Valor_Rpg) Then
				MyBase.SetColumnNull(objRecebePgtoInfo.ColumnNames().Valor_Rpg)
			Else
				Me.Valor_Rpg = objRecebePgtoInfo.Valor_Rpg
			End If
			If objRecebePgtoInfo.IsColumnNull(objRecebePgtoInfo.ColumnNames().DescTit_Rpg) Then
				MyBase.SetColumnNull(objRecebePgtoInfo.ColumnNames().DescTit_Rpg)
			Else
				Me.DescTit_Rpg = objRecebePgtoInfo.DescTit_Rpg
			End If
			If objRecebePgtoInfo.IsColumnNull(objRecebePgtoInfo.ColumnNames().UserResp_Rpg) Then
				MyBase.SetColumnNull(objRecebePgtoInfo.ColumnNames().UserResp_Rpg)
			Else
				Me.UserResp_Rpg = objRecebePgtoInfo.UserResp_Rpg
			End If
			If objRecebePgtoInfo.IsColumnNull(objRecebePgtoInfo.ColumnNames().User_Rpg) Then
				MyBase.SetColumnNull(objRecebePgtoInfo.ColumnNames().User_Rpg)
			Else
				Me.User_Rpg = objRecebePgtoInfo.User_Rpg
			End If
			If objRecebePgtoInfo.IsColumnNull(objRecebePgtoInfo.ColumnNames().Status_Rpg) Then
				MyBase.SetColumnNull(objRecebePgtoInfo.ColumnNames().Status_Rpg)
			Else
				Me.Status_Rpg = objRecebePgtoInfo.Status_Rpg
			End If
			If objRecebePgtoInfo.IsColumnNull(objRecebePgtoInfo.ColumnNames().BancoDep_Rpg) Then
				MyBase.SetColumnNull(objRecebePgtoInfo.ColumnNames().BancoDep_Rpg)
			Else
				Me.BancoDep_Rpg = objRecebePgtoInfo.BancoDep_Rpg
			End If
			If objRecebePgtoInfo.IsColumnNull(objRecebePgtoInfo.ColumnNames().DataDep_Rpg) Then
				MyBase.SetColumnNull(objRecebePgtoInfo.ColumnNames().DataDep_Rpg)
			Else
				Me.DataDep_Rpg = objRecebePgtoInfo.DataDep_Rpg
			End If
			If objRecebePgtoInfo.IsColumnNull(objRecebePgtoInfo.ColumnNames().AgenciaDep_Rpg) Then
				MyBase.SetColumnNull(objRecebePgtoInfo.ColumnNames().AgenciaDep_Rpg)
			Else
				Me.AgenciaDep_Rpg = objRecebePgtoInfo.AgenciaDep_Rpg
			End If
			If objRecebePgtoInfo.IsColumnNull(objRecebePgtoInfo.ColumnNames().ContaDep_Rpg) Then
				MyBase.SetColumnNull(objRecebePgtoInfo.ColumnNames().ContaDep_Rpg)
			Else
				Me.ContaDep_Rpg = objRecebePgtoInfo.ContaDep_Rpg
			End If
			If objRecebePgtoInfo.IsColumnNull(objRecebePgtoInfo.ColumnNames().NumDep_Rpg) Then
				MyBase.SetColumnNull(objRecebePgtoInfo.ColumnNames().NumDep_Rpg)
			Else
				Me.NumDep_Rpg = objRecebePgtoInfo.NumDep_Rpg
			End If
			If objRecebePgtoInfo.IsColumnNull(objRecebePgtoInfo.ColumnNames().DataDev_Rpg) Then
				MyBase.SetColumnNull(objRecebePgtoInfo.ColumnNames().DataDev_Rpg)
			Else
				Me.DataDev_Rpg = objRecebePgtoInfo.DataDev_Rpg
			End If
			If objRecebePgtoInfo.IsColumnNull(objRecebePgtoInfo.ColumnNames().Cliente_Rpg) Then
				MyBase.SetColumnNull(objRecebePgtoInfo.ColumnNames().Cliente_Rpg)
			Else
				Me.Cliente_Rpg = objRecebePgtoInfo.Cliente_Rpg
			End If
			' Last of the 19 non-key columns. A column without a block here is left unset by
			' AddNew.
			If objRecebePgtoInfo.IsColumnNull(objRecebePgtoInfo.ColumnNames().DataConciliacao_Rpg) Then
				MyBase.SetColumnNull(objRecebePgtoInfo.ColumnNames().DataConciliacao_Rpg)
			Else
				Me.DataConciliacao_Rpg = objRecebePgtoInfo.DataConciliacao_Rpg
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, then passes the transfer object to the base-class Insert. A validation failure
	''' throws before the base class is reached.
	''' </summary>
	Public Overloads Sub Insert(ByVal objRecebePgtoInfo As RecebePgtoInfo)
		Try
			ValidaDados(objRecebePgtoInfo)
			MyBase.Insert(objRecebePgtoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same shape as Insert: validation first, then the base-class Alter with the same object.
	''' </summary>
	Public Overloads Sub Alter(ByVal objRecebePgtoInfo As RecebePgtoInfo)
		Try
			ValidaDados(objRecebePgtoInfo)
			MyBase.Alter(objRecebePgtoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Convenience overload. It packs the four key values into a new RecebePgtoInfo and delegates
	''' to the object overload, so both paths share the same base-class call and in-memory handling.
	''' </summary>
	Public Overloads Sub Delete(ByVal Empresa_rpg As Int16, ByVal NumCont_Rpg As Int16, ByVal NumReceb_Rpg As Int32, ByVal Tipo_Rpg As String)
		Try
			' Called here with the raw key values, and called again by the object overload with
			' the same values.
			ValidaDELETE(Empresa_rpg, NumCont_Rpg, NumReceb_Rpg, Tipo_Rpg)

			Dim objInfo As RecebePgtoInfo = New RecebePgtoInfo()
			objInfo.Empresa_rpg = Empresa_rpg
			objInfo.NumReceb_Rpg = NumReceb_Rpg
			objInfo.Tipo_Rpg = Tipo_Rpg
			objInfo.NumCont_Rpg = NumCont_Rpg

			Me.Delete(objInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Runs the base-class Delete for the info object. Then, if this entity holds rows, it finds
	''' the row with the same key among the loaded rows and removes it there as well, restoring the
	''' saved cursor state afterwards.
	''' </summary>
	Public Overloads Sub Delete(ByVal objRecebePgtoInfo As RecebePgtoInfo)
		Dim objRecebePgto As RecebePgto = New RecebePgto()
		Try
			ValidaDELETE(objRecebePgtoInfo.Empresa_rpg, objRecebePgtoInfo.NumCont_Rpg, objRecebePgtoInfo.NumReceb_Rpg, objRecebePgtoInfo.Tipo_Rpg)
			' The base-class Delete runs before the in-memory step, so the local removal happens
			' only if this call returns without throwing.
			MyBase.Delete(objRecebePgtoInfo)

			' The in-memory step is skipped when no rows are loaded, since there is nothing to
			' search.
			If MyBase.RowCount <> 0 Then
				' This call and RestaurarPosicaoFiltro at the end bracket the search and the local
				' delete. The restore is reached only if the lines between them complete without
				' throwing, because it is not in a Finally block.
				MyBase.ArmazenarPosicaoEFiltro()

				' Only the four key fields are copied into a new info object, so the search
				' depends only on the key.
				Dim objInfo As RecebePgtoInfo = New RecebePgtoInfo()
				objInfo.Empresa_rpg = objRecebePgtoInfo.Empresa_rpg
				objInfo.NumReceb_Rpg = objRecebePgtoInfo.NumReceb_Rpg
				objInfo.Tipo_Rpg = objRecebePgtoInfo.Tipo_Rpg
				objInfo.NumCont_Rpg = objRecebePgtoInfo.NumCont_Rpg

				MyBase.FindByPrimaryKey(objInfo)
				' EOF means no loaded row carries this key, so nothing is removed locally.
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					' Deletes only the current record of the ADO recordset, then applies
					' AcceptChanges to that record alone.
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Runs whether or not a row was found and removed.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the row under the cursor into a new transfer object. If the recordset is at BOF or
	''' EOF, so that there is no current row, the object comes back with its default values.
	''' </summary>
	Public Function GetInfoData() As RecebePgtoInfo
		Dim objInfo As RecebePgtoInfo = New RecebePgtoInfo()

		' The copy is skipped when either flag is set. The fields are read only when both
		' are false.
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
			' The key columns are copied without an IsColumnNull test, unlike the other 19.
			objInfo.Empresa_rpg = Me.Empresa_rpg
			objInfo.NumReceb_Rpg = Me.NumReceb_Rpg
			objInfo.Tipo_Rpg = Me.Tipo_Rpg
			objInfo.NumCont_Rpg = Me.NumCont_Rpg

			' A null column leaves the matching field on the info object unassigned, and only
			' non-null values are copied.
			If Not MyBase.IsColumnNull(ColumnNames.BancoChq_Rpg) Then
				objInfo.BancoChq_Rpg = Me.BancoChq_Rpg
			End If
			If Not MyBase.IsColumnNull(ColumnNames.AgenciaChq_Rpg) Then
				objInfo.AgenciaChq_Rpg = Me.AgenciaChq_Rpg
			End If
			If Not MyBase.IsColumnNull(ColumnNames.ContaChq_Rpg) Then
				objInfo.ContaChq_Rpg = Me.ContaChq_Rpg
			End If
			If Not MyBase.IsColumnNull(ColumnNames.ProrrogaChq_Rpg) Then
				objInfo.ProrrogaChq_Rpg = Me.ProrrogaChq_Rpg
			End If
			If Not MyBase.IsColumnNull(ColumnNames.Cheque_Rpg) Then
				objInfo.Cheque_Rpg = Me.Cheque_Rpg
			End If
			If Not MyBase.IsColumnNull(ColumnNames.DataCad_Rpg) Then
				objInfo.DataCad_Rpg = Me.DataCad_Rpg
			End If
			If Not MyBase.IsColumnNull(ColumnNames.Valor_Rpg) Then
				objInfo.Valor_Rpg = Me.Valor_Rpg
			End If
			If Not MyBase.IsColumnNull(ColumnNames.DescTit_Rpg) Then
				objInfo.DescTit_Rpg = Me.DescTit_Rpg
			End If
			If Not MyBase.IsColumnNull(ColumnNames.UserResp_Rpg) Then
				objInfo.UserResp_Rpg = Me.UserResp_Rpg
			End If
			If Not MyBase.IsColumnNull(ColumnNames.User_Rpg) Then
				objInfo.User_Rpg = Me.User_Rpg
			End If
			If Not MyBase.IsColumnNull(ColumnNames.Status_Rpg) Then
				objInfo.Status_Rpg = Me.Status_Rpg
			End If
			If Not MyBase.IsColumnNull(ColumnNames.BancoDep_Rpg) Then
				objInfo.BancoDep_Rpg = Me.BancoDep_Rpg
			End If
			If Not MyBase.IsColumnNull(ColumnNames.DataDep_Rpg) Then
				objInfo.DataDep_Rpg = Me.DataDep_Rpg
			End If
			If Not MyBase.IsColumnNull(ColumnNames.AgenciaDep_Rpg) Then
				objInfo.AgenciaDep_Rpg = Me.AgenciaDep_Rpg
			End If
			If Not MyBase.IsColumnNull(ColumnNames.ContaDep_Rpg) Then
				objInfo.ContaDep_Rpg = Me.ContaDep_Rpg
			End If
			If Not MyBase.IsColumnNull(ColumnNames.NumDep_Rpg) Then
				objInfo.NumDep_Rpg = Me.NumDep_Rpg
			End If
			If Not MyBase.IsColumnNull(ColumnNames.DataDev_Rpg) Then
				objInfo.DataDev_Rpg = Me.DataDev_Rpg
			End If
			If Not MyBase.IsColumnNull(ColumnNames.Cliente_Rpg) Then
				objInfo.Cliente_Rpg = Me.Cliente_Rpg
			End If
			If Not MyBase.IsColumnNull(ColumnNames.DataConciliacao_Rpg) Then
				objInfo.DataConciliacao_Rpg = Me.DataConciliacao_Rpg
			End If
		End If

		Return objInfo
	End Function

	#Region "Class JoinClause"
		''' <summary>
		''' Wraps one JoinParameter taken from JoinsProxy and builds join conditions on it.
		''' Conditions are keyed by column name in JoinConditions, so both the tear-off and
		''' AddJoinCondition return the existing condition for a key instead of adding a second one.
		''' </summary>
		<ComVisible(False)> _
		Public Class JoinClause

			''' <summary>
			''' Holds the underlying JoinParameter. Several JoinClause wrappers can share it,
			''' because JoinsProxy creates a new wrapper on each lookup.
			''' </summary>
			Public Sub New(ByVal JParameter As JoinParameter)
				Me._joinparameter = JParameter
			End Sub
	
			''' <summary>
			''' Created on first read and bound to the same JoinParameter as this clause.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffJoinParameter(Me._joinparameter)
					End If

					Return _tearOff
				End Get
			End Property

			#Region "TearOff's"
			''' <summary>
			''' Each property looks up its column name in JoinConditions. It returns the existing
			''' condition if there is one; otherwise it creates an Equal condition tagged with the
			''' RecebePgto table and adds it. Unlike the where tear-off, reading a property twice
			''' yields one condition.
			''' </summary>
			<ComVisible(False)> _
			Public Class TearOffJoinParameter

				Public Sub New(ByVal clause As JoinParameter)
					Me._clause = clause
				End Sub
		
				''' <summary>
				''' The key is the bare column name Empresa_rpg, the same key that AddJoinCondition
				''' builds when no source clause is given, so both routes share one condition.
				''' </summary>
				Public ReadOnly Property Empresa_rpg() As JoinCondition
					Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_rpg) Then
						where = Me._clause.JoinConditions(ColumnNames.Empresa_rpg)
					Else
						' The arguments are the column name, a new parameter, an empty string,
						' Equal, False, Nothing and the table name RecebePgto. AddJoinCondition
						' below passes Nothing in that last position instead.
						where = New JoinCondition(ColumnNames.Empresa_rpg, Parameters.Empresa_rpg, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where

					End Get
				End Property

				Public ReadOnly Property NumReceb_Rpg() As JoinCondition
					Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumReceb_Rpg) Then
						where = Me._clause.JoinConditions(ColumnNames.NumReceb_Rpg)
					Else
						where = New JoinCondition(ColumnNames.NumReceb_Rpg, Parameters.NumReceb_Rpg, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where

					End Get
				End Property

				Public ReadOnly Property Tipo_Rpg() As JoinCondition
					Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_Rpg) Then
						where = Me._clause.JoinConditions(ColumnNames.Tipo_Rpg)
					Else
						where = New JoinCondition(ColumnNames.Tipo_Rpg, Parameters.Tipo_Rpg, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where

					End Get
				End Property

				Public ReadOnly Property NumCont_Rpg() As JoinCondition
					Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCont_Rpg) Then
						where = Me._clause.JoinConditions(ColumnNames.NumCont_Rpg)
					Else
						where = New JoinCondition(ColumnNames.NumCont_Rpg, Parameters.NumCont_Rpg, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where

					End Get
				End Property

				Public ReadOnly Property BancoChq_Rpg() As JoinCondition
					Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.BancoChq_Rpg) Then
						where = Me._clause.JoinConditions(ColumnNames.BancoChq_Rpg)
					Else
						where = New JoinCondition(ColumnNames.BancoChq_Rpg, Parameters.BancoChq_Rpg, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where

					End Get
				End Property

				Public ReadOnly Property AgenciaChq_Rpg() As JoinCondition
					Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.AgenciaChq_Rpg) Then
						where = Me._clause.JoinConditions(ColumnNames.AgenciaChq_Rpg)
					Else
						where = New JoinCondition(ColumnNames.AgenciaChq_Rpg, Parameters.AgenciaChq_Rpg, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where

					End Get
				End Property

				Public ReadOnly Property ContaChq_Rpg() As JoinCondition
					Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ContaChq_Rpg) Then
						where = Me._clause.JoinConditions(ColumnNames.ContaChq_Rpg)
					Else
						where = New JoinCondition(ColumnNames.ContaChq_Rpg, Parameters.ContaChq_Rpg, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where

					End Get
				End Property

				Public ReadOnly Property ProrrogaChq_Rpg() As JoinCondition
					Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ProrrogaChq_Rpg) Then
						where = Me._clause.JoinConditions(ColumnNames.ProrrogaChq_Rpg)
					Else
						where = New JoinCondition(ColumnNames.ProrrogaChq_Rpg, Parameters.ProrrogaChq_Rpg, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where

					End Get
				End Property

				Public ReadOnly Property Cheque_Rpg() As JoinCondition
					Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Cheque_Rpg) Then
						where = Me._clause.JoinConditions(ColumnNames.Cheque_Rpg)
					Else
						where = New JoinCondition(ColumnNames.Cheque_Rpg, Parameters.Cheque_Rpg, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where

					End Get
				End Property

				Public ReadOnly Property DataCad_Rpg() As JoinCondition
					Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_Rpg) Then
						where = Me._clause.JoinConditions(ColumnNames.DataCad_Rpg)
					Else
						where = New JoinCondition(ColumnNames.DataCad_Rpg, Parameters.DataCad_Rpg, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where

					End Get
				End Property

				Public ReadOnly Property Valor_Rpg() As JoinCondition
					Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_Rpg) Then
						where = Me._clause.JoinConditions(ColumnNames.Valor_Rpg)
					Else
						where = New JoinCondition(ColumnNames.Valor_Rpg, Parameters.Valor_Rpg, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where

					End Get
				End Property

				Public ReadOnly Property DescTit_Rpg() As JoinCondition
					Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DescTit_Rpg) Then
						where = Me._clause.JoinConditions(ColumnNames.DescTit_Rpg)
					Else
						where = New JoinCondition(ColumnNames.DescTit_Rpg, Parameters.DescTit_Rpg, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where

					End Get
				End Property

				Public ReadOnly Property UserResp_Rpg() As JoinCondition
					Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UserResp_Rpg) Then
						where = Me._clause.JoinConditions(ColumnNames.UserResp_Rpg)
					Else
						where = New JoinCondition(ColumnNames.UserResp_Rpg, Parameters.UserResp_Rpg, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where

					End Get
				End Property

				Public ReadOnly Property User_Rpg() As JoinCondition
					Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.User_Rpg) Then
						where = Me._clause.JoinConditions(ColumnNames.User_Rpg)
					Else
						where = New JoinCondition(ColumnNames.User_Rpg, Parameters.User_Rpg, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where

					End Get
				End Property

				Public ReadOnly Property Status_Rpg() As JoinCondition
					Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Status_Rpg) Then
						where = Me._clause.JoinConditions(ColumnNames.Status_Rpg)
					Else
						where = New JoinCondition(ColumnNames.Status_Rpg, Parameters.Status_Rpg, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where

					End Get
				End Property

				Public ReadOnly Property BancoDep_Rpg() As JoinCondition
					Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.BancoDep_Rpg) Then
						where = Me._clause.JoinConditions(ColumnNames.BancoDep_Rpg)
					Else
						where = New JoinCondition(ColumnNames.BancoDep_Rpg, Parameters.BancoDep_Rpg, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where

					End Get
				End Property

				Public ReadOnly Property DataDep_Rpg() As JoinCondition
					Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataDep_Rpg) Then
						where = Me._clause.JoinConditions(ColumnNames.DataDep_Rpg)
					Else
						where = New JoinCondition(ColumnNames.DataDep_Rpg, Parameters.DataDep_Rpg, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where

					End Get
				End Property

				Public ReadOnly Property AgenciaDep_Rpg() As JoinCondition
					Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.AgenciaDep_Rpg) Then
						where = Me._clause.JoinConditions(ColumnNames.AgenciaDep_Rpg)
					Else
						where = New JoinCondition(ColumnNames.AgenciaDep_Rpg, Parameters.AgenciaDep_Rpg, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where

					End Get
				End Property

				Public ReadOnly Property ContaDep_Rpg() As JoinCondition
					Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ContaDep_Rpg) Then
						where = Me._clause.JoinConditions(ColumnNames.ContaDep_Rpg)
					Else
						where = New JoinCondition(ColumnNames.ContaDep_Rpg, Parameters.ContaDep_Rpg, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where

					End Get
				End Property

				Public ReadOnly Property NumDep_Rpg() As JoinCondition
					Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumDep_Rpg) Then
						where = Me._clause.JoinConditions(ColumnNames.NumDep_Rpg)
					Else
						where = New JoinCondition(ColumnNames.NumDep_Rpg, Parameters.NumDep_Rpg, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where

					End Get
				End Property

				Public ReadOnly Property DataDev_Rpg() As JoinCondition
					Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataDev_Rpg) Then
						where = Me._clause.JoinConditions(ColumnNames.DataDev_Rpg)
					Else
						where = New JoinCondition(ColumnNames.DataDev_Rpg, Parameters.DataDev_Rpg, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where

					End Get
				End Property

				Public ReadOnly Property Cliente_Rpg() As JoinCondition
					Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Cliente_Rpg) Then
						where = Me._clause.JoinConditions(ColumnNames.Cliente_Rpg)
					Else
						where = New JoinCondition(ColumnNames.Cliente_Rpg, Parameters.Cliente_Rpg, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where

					End Get
				End Property

				Public ReadOnly Property DataConciliacao_Rpg() As JoinCondition
					Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataConciliacao_Rpg) Then
						where = Me._clause.JoinConditions(ColumnNames.DataConciliacao_Rpg)
					Else
						where = New JoinCondition(ColumnNames.DataConciliacao_Rpg, Parameters.DataConciliacao_Rpg, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where

					End Get
				End Property


				''' <summary>
				''' The JoinParameter this tear-off writes conditions into.
				''' </summary>
				Private _clause as JoinParameter
			End Class
			#End Region	

			''' <summary>
			''' Forwards to AddResultColumnFromJoinedTable on the JoinParameter with the given
			''' column name.
			''' </summary>
			Public Sub AddResultColumn(ByVal ColumnName As String)
				Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub

			''' <summary>
			''' Forwards to ClearResultColumnFromJoinedTable on the JoinParameter.
			''' </summary>
			Public Sub ClearResultColumn()
				Me._joinparameter.ClearResultColumnFromJoinedTable()
			End Sub

			''' <summary>
			''' Empties the join conditions of this alias and sets the cached per-column fields
			''' of this clause back to Nothing.
			''' </summary>
			Protected Sub ClearJoinConditions()
				' The cache fields are cleared together with the dictionary. Without that, the
				' properties would keep returning conditions that JoinConditions no longer holds.
				Me._joinparameter.JoinConditions.Clear()
				Me._Empresa_rpg_J = Nothing
				Me._NumReceb_Rpg_J = Nothing
				Me._Tipo_Rpg_J = Nothing
				Me._NumCont_Rpg_J = Nothing
				Me._BancoChq_Rpg_J = Nothing
				Me._AgenciaChq_Rpg_J = Nothing
				Me._ContaChq_Rpg_J = Nothing
				Me._ProrrogaChq_Rpg_J = Nothing
				Me._Cheque_Rpg_J = Nothing
				Me._DataCad_Rpg_J = Nothing
				Me._Valor_Rpg_J = Nothing
				Me._DescTit_Rpg_J = Nothing
				Me._UserResp_Rpg_J = Nothing
				Me._User_Rpg_J = Nothing
				Me._Status_Rpg_J = Nothing
				Me._BancoDep_Rpg_J = Nothing
				Me._DataDep_Rpg_J = Nothing
				Me._AgenciaDep_Rpg_J = Nothing
				Me._ContaDep_Rpg_J = Nothing
				Me._NumDep_Rpg_J = Nothing
				Me._DataDev_Rpg_J = Nothing
				Me._Cliente_Rpg_J = Nothing
				Me._DataConciliacao_Rpg_J = Nothing
			End Sub

			''' <summary>
			''' Adds or reuses a join condition for any parameter. The key is the parameter name
			''' without the @ when FromJoinClause is Nothing, or [alias].[column] built from the
			''' other clause's JoinedAlias otherwise. An existing condition under that key is
			''' returned unchanged, so a different Operand passed on a later call has no effect.
			''' </summary>
			Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
												ByVal ColumnParameter As Parameter, _
												Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
				Dim ColumnName As String

				If FromJoinClause is Nothing Then
					ColumnName = ColumnParameter.Name.Replace("@", "")
				Else
					' Example: a FromJoinClause whose JoinedAlias is C and a parameter named
					' @Cliente_Rpg give the key [C].[Cliente_Rpg].
					ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
				End If


				Dim where As JoinCondition
				If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
					where = Me._joinparameter.JoinConditions(ColumnName)

				Else
					' New conditions created here pass Nothing as the table name, where the
					' tear-off passes RecebePgto.
					where = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
					Me._joinparameter.AddJoinCondition(where)
				End If

				Return where

			End Function


			''' <summary>
			''' Caches the tear-off result. Because the tear-off also reuses conditions by key, both
			''' paths return the same object for this column until ClearJoinConditions.
			''' </summary>
			Public ReadOnly Property   Empresa_rpg() as JoinCondition
				Get			
							If Me._Empresa_rpg_J Is Nothing Then
								_Empresa_rpg_J = TearOff.Empresa_rpg
							End If
							Return _Empresa_rpg_J
				End Get
			End Property

			Public ReadOnly Property   NumReceb_Rpg() as JoinCondition
				Get			
							If Me._NumReceb_Rpg_J Is Nothing Then
								_NumReceb_Rpg_J = TearOff.NumReceb_Rpg
							End If
							Return _NumReceb_Rpg_J
				End Get
			End Property

			Public ReadOnly Property   Tipo_Rpg() as JoinCondition
				Get			
							If Me._Tipo_Rpg_J Is Nothing Then
								_Tipo_Rpg_J = TearOff.Tipo_Rpg
							End If
							Return _Tipo_Rpg_J
				End Get
			End Property

			Public ReadOnly Property   NumCont_Rpg() as JoinCondition
				Get			
							If Me._NumCont_Rpg_J Is Nothing Then
								_NumCont_Rpg_J = TearOff.NumCont_Rpg
							End If
							Return _NumCont_Rpg_J
				End Get
			End Property

			Public ReadOnly Property   BancoChq_Rpg() as JoinCondition
				Get			
							If Me._BancoChq_Rpg_J Is Nothing Then
								_BancoChq_Rpg_J = TearOff.BancoChq_Rpg
							End If
							Return _BancoChq_Rpg_J
				End Get
			End Property

			Public ReadOnly Property   AgenciaChq_Rpg() as JoinCondition
				Get			
							If Me._AgenciaChq_Rpg_J Is Nothing Then
								_AgenciaChq_Rpg_J = TearOff.AgenciaChq_Rpg
							End If
							Return _AgenciaChq_Rpg_J
				End Get
			End Property

			Public ReadOnly Property   ContaChq_Rpg() as JoinCondition
				Get			
							If Me._ContaChq_Rpg_J Is Nothing Then
								_ContaChq_Rpg_J = TearOff.ContaChq_Rpg
							End If
							Return _ContaChq_Rpg_J
				End Get
			End Property

			Public ReadOnly Property   ProrrogaChq_Rpg() as JoinCondition
				Get			
							If Me._ProrrogaChq_Rpg_J Is Nothing Then
								_ProrrogaChq_Rpg_J = TearOff.ProrrogaChq_Rpg
							End If
							Return _ProrrogaChq_Rpg_J
				End Get
			End Property

			Public ReadOnly Property   Cheque_Rpg() as JoinCondition
				Get			
							If Me._Cheque_Rpg_J Is Nothing Then
								_Cheque_Rpg_J = TearOff.Cheque_Rpg
							End If
							Return _Cheque_Rpg_J
				End Get
			End Property

			Public ReadOnly Property   DataCad_Rpg() as JoinCondition
				Get			
							If Me._DataCad_Rpg_J Is Nothing Then
								_DataCad_Rpg_J = TearOff.DataCad_Rpg
							End If
							Return _DataCad_Rpg_J
				End Get
			End Property

			Public ReadOnly Property   Valor_Rpg() as JoinCondition
				Get			
							If Me._Valor_Rpg_J Is Nothing Then
								_Valor_Rpg_J = TearOff.Valor_Rpg
							End If
							Return _Valor_Rpg_J
				End Get
			End Property

			Public ReadOnly Property   DescTit_Rpg() as JoinCondition
				Get			
							If Me._DescTit_Rpg_J Is Nothing Then
								_DescTit_Rpg_J = TearOff.DescTit_Rpg
							End If
							Return _DescTit_Rpg_J
				End Get
			End Property

			Public ReadOnly Property   UserResp_Rpg() as JoinCondition
				Get			
							If Me._UserResp_Rpg_J Is Nothing Then
								_UserResp_Rpg_J = TearOff.UserResp_Rpg
							End If
							Return _UserResp_Rpg_J
				End Get
			End Property

			Public ReadOnly Property   User_Rpg() as JoinCondition
				Get			
							If Me._User_Rpg_J Is Nothing Then
								_User_Rpg_J = TearOff.User_Rpg
							End If
							Return _User_Rpg_J
				End Get
			End Property

			Public ReadOnly Property   Status_Rpg() as JoinCondition
				Get			
							If Me._Status_Rpg_J Is Nothing Then
								_Status_Rpg_J = TearOff.Status_Rpg
							End If
							Return _Status_Rpg_J
				End Get
			End Property

			Public ReadOnly Property   BancoDep_Rpg() as JoinCondition
				Get			
							If Me._BancoDep_Rpg_J Is Nothing Then
								_BancoDep_Rpg_J = TearOff.BancoDep_Rpg
							End If
							Return _BancoDep_Rpg_J
				End Get
			End Property

			Public ReadOnly Property   DataDep_Rpg() as JoinCondition
				Get			
							If Me._DataDep_Rpg_J Is Nothing Then
								_DataDep_Rpg_J = TearOff.DataDep_Rpg
							End If
							Return _DataDep_Rpg_J
				End Get
			End Property

			Public ReadOnly Property   AgenciaDep_Rpg() as JoinCondition
				Get			
							If Me._AgenciaDep_Rpg_J Is Nothing Then
								_AgenciaDep_Rpg_J = TearOff.AgenciaDep_Rpg
							End If
							Return _AgenciaDep_Rpg_J
				End Get
			End Property

			Public ReadOnly Property   ContaDep_Rpg() as JoinCondition
				Get			
							If Me._ContaDep_Rpg_J Is Nothing Then
								_ContaDep_Rpg_J = TearOff.ContaDep_Rpg
							End If
							Return _ContaDep_Rpg_J
				End Get
			End Property

			Public ReadOnly Property   NumDep_Rpg() as JoinCondition
				Get			
							If Me._NumDep_Rpg_J Is Nothing Then
								_NumDep_Rpg_J = TearOff.NumDep_Rpg
							End If
							Return _NumDep_Rpg_J
				End Get
			End Property

			Public ReadOnly Property   DataDev_Rpg() as JoinCondition
				Get			
							If Me._DataDev_Rpg_J Is Nothing Then
								_DataDev_Rpg_J = TearOff.DataDev_Rpg
							End If
							Return _DataDev_Rpg_J
				End Get
			End Property

			Public ReadOnly Property   Cliente_Rpg() as JoinCondition
				Get			
							If Me._Cliente_Rpg_J Is Nothing Then
								_Cliente_Rpg_J = TearOff.Cliente_Rpg
							End If
							Return _Cliente_Rpg_J
				End Get
			End Property

			Public ReadOnly Property   DataConciliacao_Rpg() as JoinCondition
				Get			
							If Me._DataConciliacao_Rpg_J Is Nothing Then
								_DataConciliacao_Rpg_J = TearOff.DataConciliacao_Rpg
							End If
							Return _DataConciliacao_Rpg_J
				End Get
			End Property

			''' <summary>
			''' Cleared only by ClearJoinConditions. Each JoinClause wrapper has its own set of
			''' these fields.
			''' </summary>
			Private _Empresa_rpg_J As JoinCondition = Nothing
			Private _NumReceb_Rpg_J As JoinCondition = Nothing
			Private _Tipo_Rpg_J As JoinCondition = Nothing
			Private _NumCont_Rpg_J As JoinCondition = Nothing
			Private _BancoChq_Rpg_J As JoinCondition = Nothing
			Private _AgenciaChq_Rpg_J As JoinCondition = Nothing
			Private _ContaChq_Rpg_J As JoinCondition = Nothing
			Private _ProrrogaChq_Rpg_J As JoinCondition = Nothing
			Private _Cheque_Rpg_J As JoinCondition = Nothing
			Private _DataCad_Rpg_J As JoinCondition = Nothing
			Private _Valor_Rpg_J As JoinCondition = Nothing
			Private _DescTit_Rpg_J As JoinCondition = Nothing
			Private _UserResp_Rpg_J As JoinCondition = Nothing
			Private _User_Rpg_J As JoinCondition = Nothing
			Private _Status_Rpg_J As JoinCondition = Nothing
			Private _BancoDep_Rpg_J As JoinCondition = Nothing
			Private _DataDep_Rpg_J As JoinCondition = Nothing
			Private _AgenciaDep_Rpg_J As JoinCondition = Nothing
			Private _ContaDep_Rpg_J As JoinCondition = Nothing
			Private _NumDep_Rpg_J As JoinCondition = Nothing
			Private _DataDev_Rpg_J As JoinCondition = Nothing
			Private _Cliente_Rpg_J As JoinCondition = Nothing
			Private _DataConciliacao_Rpg_J As JoinCondition = Nothing

			''' <summary>
			''' Shared with any other wrapper built for the same alias.
			''' </summary>
			Private _joinparameter As JoinParameter
			Private _tearOff As TearOffJoinParameter
		End Class
		#End Region	

	#Region "String Properties"

        ''' <summary>
        ''' String view of Empresa_rpg. A null column reads as String.Empty, and assigning
        ''' String.Empty stores null; any other text is converted by SetShortAsString and written
        ''' through the typed property. Visual Basic's = treats Nothing as equal to String.Empty, so
        ''' assigning Nothing also stores null.
        ''' </summary>
        Public Overridable Property s_Empresa_rpg() As String
            Get
                If Me.IsColumnNull(ColumnNames.Empresa_rpg) Then
                    Return String.Empty
                Else
                    Return Me.GetShortAsString(MyBase.GetField(Me.fields.Empresa_rpg, ColumnNames.Empresa_rpg))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.Empresa_rpg)
                Else
                    ' Text that is not a valid short is handled inside SetShortAsString; the typed
                    ' setter only sees its result.
                    Me.Empresa_rpg = Me.SetShortAsString(Value) 
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same pattern for the Int32 key NumReceb_Rpg, using GetIntegerAsString and
        ''' SetIntegerAsString.
        ''' </summary>
        Public Overridable Property s_NumReceb_Rpg() As String
            Get
                If Me.IsColumnNull(ColumnNames.NumReceb_Rpg) Then
                    Return String.Empty
                Else
                    Return Me.GetIntegerAsString(MyBase.GetField(Me.fields.NumReceb_Rpg, ColumnNames.NumReceb_Rpg))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.NumReceb_Rpg)
                Else
                    Me.NumReceb_Rpg = Me.SetIntegerAsString(Value) 
                End If
            End Set
        End Property
        ''' <summary>
        ''' String columns use GetStringAsString and SetStringAsString. Because String.Empty becomes
        ''' a null column, an empty Tipo_Rpg can never be stored through this property.
        ''' </summary>
        Public Overridable Property s_Tipo_Rpg() As String
            Get
                If Me.IsColumnNull(ColumnNames.Tipo_Rpg) Then
                    Return String.Empty
                Else
                    Return Me.GetStringAsString(MyBase.GetField(Me.fields.Tipo_Rpg, ColumnNames.Tipo_Rpg))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.Tipo_Rpg)
                Else
                    Me.Tipo_Rpg = Me.SetStringAsString(Value) 
                End If
            End Set
        End Property
        Public Overridable Property s_NumCont_Rpg() As String
            Get
                If Me.IsColumnNull(ColumnNames.NumCont_Rpg) Then
                    Return String.Empty
                Else
                    Return Me.GetShortAsString(MyBase.GetField(Me.fields.NumCont_Rpg, ColumnNames.NumCont_Rpg))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.NumCont_Rpg)
                Else
                    Me.NumCont_Rpg = Me.SetShortAsString(Value) 
                End If
            End Set
        End Property
        Public Overridable Property s_BancoChq_Rpg() As String
            Get
                If Me.IsColumnNull(ColumnNames.BancoChq_Rpg) Then
                    Return String.Empty
                Else
                    Return Me.GetShortAsString(MyBase.GetField(Me.fields.BancoChq_Rpg, ColumnNames.BancoChq_Rpg))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.BancoChq_Rpg)
                Else
                    Me.BancoChq_Rpg = Me.SetShortAsString(Value) 
                End If
            End Set
        End Property
        Public Overridable Property s_AgenciaChq_Rpg() As String
            Get
                If Me.IsColumnNull(ColumnNames.AgenciaChq_Rpg) Then
                    Return String.Empty
                Else
                    Return Me.GetStringAsString(MyBase.GetField(Me.fields.AgenciaChq_Rpg, ColumnNames.AgenciaChq_Rpg))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.AgenciaChq_Rpg)
                Else
                    Me.AgenciaChq_Rpg = Me.SetStringAsString(Value) 
                End If
            End Set
        End Property
        Public Overridable Property s_ContaChq_Rpg() As String
            Get
                If Me.IsColumnNull(ColumnNames.ContaChq_Rpg) Then
                    Return String.Empty
                Else
                    Return Me.GetStringAsString(MyBase.GetField(Me.fields.ContaChq_Rpg, ColumnNames.ContaChq_Rpg))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.ContaChq_Rpg)
                Else
                    Me.ContaChq_Rpg = Me.SetStringAsString(Value) 
                End If
            End Set
        End Property
        ''' <summary>
        ''' Date columns use GetDateTimeAsString and SetDateTimeAsString, so the text format read or
        ''' accepted is the one those base helpers use.
        ''' </summary>
        Public Overridable Property s_ProrrogaChq_Rpg() As String
            Get
                If Me.IsColumnNull(ColumnNames.ProrrogaChq_Rpg) Then
                    Return String.Empty
                Else
                    Return Me.GetDateTimeAsString(MyBase.GetField(Me.fields.ProrrogaChq_Rpg, ColumnNames.ProrrogaChq_Rpg))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.ProrrogaChq_Rpg)
                Else
                    Me.ProrrogaChq_Rpg = Me.SetDateTimeAsString(Value) 
                End If
            End Set
        End Property
        Public Overridable Property s_Cheque_Rpg() As String
            Get
                If Me.IsColumnNull(ColumnNames.Cheque_Rpg) Then
                    Return String.Empty
                Else
                    Return Me.GetStringAsString(MyBase.GetField(Me.fields.Cheque_Rpg, ColumnNames.Cheque_Rpg))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.Cheque_Rpg)
                Else
                    Me.Cheque_Rpg = Me.SetStringAsString(Value) 
                End If
            End Set
        End Property
        Public Overridable Property s_DataCad_Rpg() As String
            Get
                If Me.IsColumnNull(ColumnNames.DataCad_Rpg) Then
                    Return String.Empty
                Else
                    Return Me.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_Rpg, ColumnNames.DataCad_Rpg))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.DataCad_Rpg)
                Else
                    Me.DataCad_Rpg = Me.SetDateTimeAsString(Value) 
                End If
            End Set
        End Property
        ''' <summary>
        ''' Valor_Rpg converts through GetDoubleAsString and SetDoubleAsString. Under the
        ''' empty-string rule, a cleared amount becomes null, not zero.
        ''' </summary>
        Public Overridable Property s_Valor_Rpg() As String
            Get
                If Me.IsColumnNull(ColumnNames.Valor_Rpg) Then
                    Return String.Empty
                Else
                    Return Me.GetDoubleAsString(MyBase.GetField(Me.fields.Valor_Rpg, ColumnNames.Valor_Rpg))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.Valor_Rpg)
                Else
                    Me.Valor_Rpg = Me.SetDoubleAsString(Value) 
                End If
            End Set
        End Property
        Public Overridable Property s_DescTit_Rpg() As String
            Get
                If Me.IsColumnNull(ColumnNames.DescTit_Rpg) Then
                    Return String.Empty
                Else
                    Return Me.GetStringAsString(MyBase.GetField(Me.fields.DescTit_Rpg, ColumnNames.DescTit_Rpg))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.DescTit_Rpg)
                Else
                    Me.DescTit_Rpg = Me.SetStringAsString(Value) 
                End If
            End Set
        End Property
        Public Overridable Property s_UserResp_Rpg() As String
            Get
                If Me.IsColumnNull(ColumnNames.UserResp_Rpg) Then
                    Return String.Empty
                Else
                    Return Me.GetStringAsString(MyBase.GetField(Me.fields.UserResp_Rpg, ColumnNames.UserResp_Rpg))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.UserResp_Rpg)
                Else
                    Me.UserResp_Rpg = Me.SetStringAsString(Value) 
                End If
            End Set
        End Property
        Public Overridable Property s_User_Rpg() As String
            Get
                If Me.IsColumnNull(ColumnNames.User_Rpg) Then
                    Return String.Empty
                Else
                    Return Me.GetStringAsString(MyBase.GetField(Me.fields.User_Rpg, ColumnNames.User_Rpg))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.User_Rpg)
                Else
                    Me.User_Rpg = Me.SetStringAsString(Value) 
                End If
            End Set
        End Property
        ''' <summary>
        ''' Status_Rpg goes through the byte helpers, so the text must convert to a value the Byte
        ''' setter accepts, from 0 to 255.
        ''' </summary>
        Public Overridable Property s_Status_Rpg() As String
            Get
                If Me.IsColumnNull(ColumnNames.Status_Rpg) Then
                    Return String.Empty
                Else
                    Return Me.GetByteAsString(MyBase.GetField(Me.fields.Status_Rpg, ColumnNames.Status_Rpg))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.Status_Rpg)
                Else
                    Me.Status_Rpg = Me.SetByteAsString(Value) 
                End If
            End Set
        End Property
        Public Overridable Property s_BancoDep_Rpg() As String
            Get
                If Me.IsColumnNull(ColumnNames.BancoDep_Rpg) Then
                    Return String.Empty
                Else
                    Return Me.GetShortAsString(MyBase.GetField(Me.fields.BancoDep_Rpg, ColumnNames.BancoDep_Rpg))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.BancoDep_Rpg)
                Else
                    Me.BancoDep_Rpg = Me.SetShortAsString(Value) 
                End If
            End Set
        End Property
        Public Overridable Property s_DataDep_Rpg() As String
            Get
                If Me.IsColumnNull(ColumnNames.DataDep_Rpg) Then
                    Return String.Empty
                Else
                    Return Me.GetDateTimeAsString(MyBase.GetField(Me.fields.DataDep_Rpg, ColumnNames.DataDep_Rpg))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.DataDep_Rpg)
                Else
                    Me.DataDep_Rpg = Me.SetDateTimeAsString(Value) 
                End If
            End Set
        End Property
        Public Overridable Property s_AgenciaDep_Rpg() As String
            Get
                If Me.IsColumnNull(ColumnNames.AgenciaDep_Rpg) Then
                    Return String.Empty
                Else
                    Return Me.GetStringAsString(MyBase.GetField(Me.fields.AgenciaDep_Rpg, ColumnNames.AgenciaDep_Rpg))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.AgenciaDep_Rpg)
                Else
                    Me.AgenciaDep_Rpg = Me.SetStringAsString(Value) 
                End If
            End Set
        End Property
        Public Overridable Property s_ContaDep_Rpg() As String
            Get
                If Me.IsColumnNull(ColumnNames.ContaDep_Rpg) Then
                    Return String.Empty
                Else
                    Return Me.GetStringAsString(MyBase.GetField(Me.fields.ContaDep_Rpg, ColumnNames.ContaDep_Rpg))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.ContaDep_Rpg)
                Else
                    Me.ContaDep_Rpg = Me.SetStringAsString(Value) 
                End If
            End Set
        End Property
        Public Overridable Property s_NumDep_Rpg() As String
            Get
                If Me.IsColumnNull(ColumnNames.NumDep_Rpg) Then
                    Return String.Empty
                Else
                    Return Me.GetIntegerAsString(MyBase.GetField(Me.fields.NumDep_Rpg, ColumnNames.NumDep_Rpg))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.NumDep_Rpg)
                Else
                    Me.NumDep_Rpg = Me.SetIntegerAsString(Value) 
                End If
            End Set
        End Property
        Public Overridable Property s_DataDev_Rpg() As String
            Get
                If Me.IsColumnNull(ColumnNames.DataDev_Rpg) Then
                    Return String.Empty
                Else
                    Return Me.GetDateTimeAsString(MyBase.GetField(Me.fields.DataDev_Rpg, ColumnNames.DataDev_Rpg))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.DataDev_Rpg)
                Else
                    Me.DataDev_Rpg = Me.SetDateTimeAsString(Value) 
                End If
            End Set
        End Property
        Public Overridable Property s_Cliente_Rpg() As String
            Get
                If Me.IsColumnNull(ColumnNames.Cliente_Rpg) Then
                    Return String.Empty
                Else
                    Return Me.GetIntegerAsString(MyBase.GetField(Me.fields.Cliente_Rpg, ColumnNames.Cliente_Rpg))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.Cliente_Rpg)
                Else
                    Me.Cliente_Rpg = Me.SetIntegerAsString(Value) 
                End If
            End Set
        End Property
        ''' <summary>
        ''' Last string property. Each of the 23 columns has one.
        ''' </summary>
        Public Overridable Property s_DataConciliacao_Rpg() As String
            Get
                If Me.IsColumnNull(ColumnNames.DataConciliacao_Rpg) Then
                    Return String.Empty
                Else
                    Return Me.GetDateTimeAsString(MyBase.GetField(Me.fields.DataConciliacao_Rpg, ColumnNames.DataConciliacao_Rpg))
                End If
            End Get
            Set(ByVal Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.DataConciliacao_Rpg)
                Else
                    Me.DataConciliacao_Rpg = Me.SetDateTimeAsString(Value) 
                End If
            End Set
        End Property

	#End Region

	#Region "Class Parameters"

        ''' <exclude/>
        <ComVisible(false)> _
		Public Class Parameters 
			  ''' <summary>
			  ''' Each property returns the result of a new CriaADODBAParameter call, named @ plus
			  ''' the column name, with a type and a size. Size 0 is given for the fixed-size types,
			  ''' and the VarChar sizes are the declared lengths.
			  ''' </summary>
			  Public Shared ReadOnly Property Empresa_rpg() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Empresa_rpg", System.Data.SqlDbType.SmallInt, 0)
				End Get
			End Property
			  Public Shared ReadOnly Property NumReceb_Rpg() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumReceb_Rpg", System.Data.SqlDbType.Int, 0)
				End Get
			End Property
			  Public Shared ReadOnly Property Tipo_Rpg() As Parameter
				Get
					' Tipo_Rpg is declared with length 1, so it holds a single character.
					Return UAUADODBUtil.CriaADODBAParameter("@Tipo_Rpg", System.Data.SqlDbType.VarChar, 1)
				End Get
			End Property
			  Public Shared ReadOnly Property NumCont_Rpg() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumCont_Rpg", System.Data.SqlDbType.SmallInt, 0)
				End Get
			End Property
			  Public Shared ReadOnly Property BancoChq_Rpg() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@BancoChq_Rpg", System.Data.SqlDbType.SmallInt, 0)
				End Get
			End Property
			  Public Shared ReadOnly Property AgenciaChq_Rpg() As Parameter
				Get
					' The agency and account columns of both the cheque and deposit groups have
					' length 20.
					Return UAUADODBUtil.CriaADODBAParameter("@AgenciaChq_Rpg", System.Data.SqlDbType.VarChar, 20)
				End Get
			End Property
			  Public Shared ReadOnly Property ContaChq_Rpg() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ContaChq_Rpg", System.Data.SqlDbType.VarChar, 20)
				End Get
			End Property
			  Public Shared ReadOnly Property ProrrogaChq_Rpg() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ProrrogaChq_Rpg", System.Data.SqlDbType.DateTime, 0)
				End Get
			End Property
			  Public Shared ReadOnly Property Cheque_Rpg() As Parameter
				Get
					' Cheque_Rpg has length 15.
					Return UAUADODBUtil.CriaADODBAParameter("@Cheque_Rpg", System.Data.SqlDbType.VarChar, 15)
				End Get
			End Property
			  Public Shared ReadOnly Property DataCad_Rpg() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Rpg", System.Data.SqlDbType.DateTime, 0)
				End Get
			End Property
			  Public Shared ReadOnly Property Valor_Rpg() As Parameter
				Get
					' Valor_Rpg is the only parameter typed with the ADO enum adDouble, and the
					' only one given a fourth argument, passed as Short.
					Return UAUADODBUtil.CriaADODBAParameter("@Valor_Rpg", UAUADODB.DataTypeEnum.adDouble, 18, CType(6,Short))
				End Get
			End Property
			  Public Shared ReadOnly Property DescTit_Rpg() As Parameter
				Get
					' DescTit_Rpg uses Text with size 2147483647, which is Int32.MaxValue.
					Return UAUADODBUtil.CriaADODBAParameter("@DescTit_Rpg", System.Data.SqlDbType.Text, 2147483647)
				End Get
			End Property
			  Public Shared ReadOnly Property UserResp_Rpg() As Parameter
				Get
					' Both user columns are VarChar of length 8.
					Return UAUADODBUtil.CriaADODBAParameter("@UserResp_Rpg", System.Data.SqlDbType.VarChar, 8)
				End Get
			End Property
			  Public Shared ReadOnly Property User_Rpg() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@User_Rpg", System.Data.SqlDbType.VarChar, 8)
				End Get
			End Property
			  Public Shared ReadOnly Property Status_Rpg() As Parameter
				Get
					' TinyInt matches the Byte property Status_Rpg.
					Return UAUADODBUtil.CriaADODBAParameter("@Status_Rpg", System.Data.SqlDbType.TinyInt, 0)
				End Get
			End Property
			  Public Shared ReadOnly Property BancoDep_Rpg() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@BancoDep_Rpg", System.Data.SqlDbType.SmallInt, 0)
				End Get
			End Property
			  Public Shared ReadOnly Property DataDep_Rpg() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataDep_Rpg", System.Data.SqlDbType.DateTime, 0)
				End Get
			End Property
			  Public Shared ReadOnly Property AgenciaDep_Rpg() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@AgenciaDep_Rpg", System.Data.SqlDbType.VarChar, 20)
				End Get
			End Property
			  Public Shared ReadOnly Property ContaDep_Rpg() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@ContaDep_Rpg", System.Data.SqlDbType.VarChar, 20)
				End Get
			End Property
			  Public Shared ReadOnly Property NumDep_Rpg() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumDep_Rpg", System.Data.SqlDbType.Int, 0)
				End Get
			End Property
			  Public Shared ReadOnly Property DataDev_Rpg() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataDev_Rpg", System.Data.SqlDbType.DateTime, 0)
				End Get
			End Property
			  Public Shared ReadOnly Property Cliente_Rpg() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Cliente_Rpg", System.Data.SqlDbType.Int, 0)
				End Get
			End Property
			  Public Shared ReadOnly Property DataConciliacao_Rpg() As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@DataConciliacao_Rpg", System.Data.SqlDbType.DateTime, 0)
				End Get
			End Property
		End Class

		#End Region	

		#Region "Interfaces"
        ''' <exclude/>
        <Microsoft.VisualBasic.ComClass()> _
        Public Class RecebePgtoColumnNames
            ''' <summary>
            ''' COM-visible mirror of ColumnNames, and the type that ColumnNamesCOM returns. Each
            ''' property returns the matching constant from RecebePgto.ColumnNames.
            ''' </summary>
            Public ReadOnly Property Empresa_rpg() As String
                Get
                    Return RecebePgto.ColumnNames.Empresa_rpg
                End Get
            End Property
            Public ReadOnly Property NumReceb_Rpg() As String
                Get
                    Return RecebePgto.ColumnNames.NumReceb_Rpg
                End Get
            End Property
            Public ReadOnly Property Tipo_Rpg() As String
                Get
                    Return RecebePgto.ColumnNames.Tipo_Rpg
                End Get
            End Property
            Public ReadOnly Property NumCont_Rpg() As String
                Get
                    Return RecebePgto.ColumnNames.NumCont_Rpg
                End Get
            End Property
            Public ReadOnly Property BancoChq_Rpg() As String
                Get
                    Return RecebePgto.ColumnNames.BancoChq_Rpg
                End Get
            End Property
            Public ReadOnly Property AgenciaChq_Rpg() As String
                Get
                    Return RecebePgto.ColumnNames.AgenciaChq_Rpg
                End Get
            End Property
            Public ReadOnly Property ContaChq_Rpg() As String
                Get
                    Return RecebePgto.ColumnNames.ContaChq_Rpg
                End Get
            End Property
            Public ReadOnly Property ProrrogaChq_Rpg() As String
                Get
                    Return RecebePgto.ColumnNames.ProrrogaChq_Rpg
                End Get
            End Property
            Public ReadOnly Property Cheque_Rpg() As String
                Get
                    Return RecebePgto.ColumnNames.Cheque_Rpg
                End Get
            End Property
            Public ReadOnly Property DataCad_Rpg() As String
                Get
                    Return RecebePgto.ColumnNames.DataCad_Rpg
                End Get
            End Property
            Public ReadOnly Property Valor_Rpg() As String
                Get
                    Return RecebePgto.ColumnNames.Valor_Rpg
                End Get
            End Property
            Public ReadOnly Property DescTit_Rpg() As String
                Get
                    Return RecebePgto.ColumnNames.DescTit_Rpg
                End Get
            End Property
            Public ReadOnly Property UserResp_Rpg() As String
                Get
                    Return RecebePgto.ColumnNames.UserResp_Rpg
                End Get
            End Property
            Public ReadOnly Property User_Rpg() As String
                Get
                    Return RecebePgto.ColumnNames.User_Rpg
                End Get
            End Property
            Public ReadOnly Property Status_Rpg() As String
                Get
                    Return RecebePgto.ColumnNames.Status_Rpg
                End Get
            End Property
            Public ReadOnly Property BancoDep_Rpg() As String
                Get
                    Return RecebePgto.ColumnNames.BancoDep_Rpg
                End Get
            End Property
            Public ReadOnly Property DataDep_Rpg() As String
                Get
                    Return RecebePgto.ColumnNames.DataDep_Rpg
                End Get
            End Property
            Public ReadOnly Property AgenciaDep_Rpg() As String
                Get
                    Return RecebePgto.ColumnNames.AgenciaDep_Rpg
                End Get
            End Property
            Public ReadOnly Property ContaDep_Rpg() As String
                Get
                    Return RecebePgto.ColumnNames.ContaDep_Rpg
                End Get
            End Property
            Public ReadOnly Property NumDep_Rpg() As String
                Get
                    Return RecebePgto.ColumnNames.NumDep_Rpg
                End Get
            End Property
            Public ReadOnly Property DataDev_Rpg() As String
                Get
                    Return RecebePgto.ColumnNames.DataDev_Rpg
                End Get
            End Property
            Public ReadOnly Property Cliente_Rpg() As String
                Get
                    Return RecebePgto.ColumnNames.Cliente_Rpg
                End Get
            End Property
            Public ReadOnly Property DataConciliacao_Rpg() As String
                Get
                    Return RecebePgto.ColumnNames.DataConciliacao_Rpg
                End Get
            End Property
        End Class
        #End Region

        ''' <exclude/>
        <ComVisible(False)> _
		Public Class ColumnNames 
			''' <summary>
			''' Column name constants. The names in Parameters are these with @ in front, and
			''' GetInsertCommand recovers each column from its parameter name, so a renamed column
			''' has to change in both places.
			''' </summary>
			Public Const Empresa_rpg As String = "Empresa_rpg"
			Public Const NumReceb_Rpg As String = "NumReceb_Rpg"
			Public Const Tipo_Rpg As String = "Tipo_Rpg"
			Public Const NumCont_Rpg As String = "NumCont_Rpg"
			Public Const BancoChq_Rpg As String = "BancoChq_Rpg"
			Public Const AgenciaChq_Rpg As String = "AgenciaChq_Rpg"
			Public Const ContaChq_Rpg As String = "ContaChq_Rpg"
			Public Const ProrrogaChq_Rpg As String = "ProrrogaChq_Rpg"
			Public Const Cheque_Rpg As String = "Cheque_Rpg"
			Public Const DataCad_Rpg As String = "DataCad_Rpg"
			Public Const Valor_Rpg As String = "Valor_Rpg"
			Public Const DescTit_Rpg As String = "DescTit_Rpg"
			Public Const UserResp_Rpg As String = "UserResp_Rpg"
			Public Const User_Rpg As String = "User_Rpg"
			Public Const Status_Rpg As String = "Status_Rpg"
			Public Const BancoDep_Rpg As String = "BancoDep_Rpg"
			Public Const DataDep_Rpg As String = "DataDep_Rpg"
			Public Const AgenciaDep_Rpg As String = "AgenciaDep_Rpg"
			Public Const ContaDep_Rpg As String = "ContaDep_Rpg"
			Public Const NumDep_Rpg As String = "NumDep_Rpg"
			Public Const DataDev_Rpg As String = "DataDev_Rpg"
			Public Const Cliente_Rpg As String = "Cliente_Rpg"
			Public Const DataConciliacao_Rpg As String = "DataConciliacao_Rpg"
		End Class

#Region "JoinsProxy"
	''' <summary>
	''' Join container for this entity. Its default Item property wraps a stored JoinParameter in a
	''' new JoinClause each time it is read.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Because a new JoinClause is built on every read, its cached conditions are not shared
		''' between reads of the same alias, though the conditions themselves live in the shared
		''' JoinParameter.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As _RecebePgto.JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					Return New _RecebePgto.JoinClause(MyBase.Item(JoinedAlias))
				End If	
				' An alias that was never added returns Nothing, so callers check the result
				' before using it.
				Return Nothing
						
			End Get
		End Property

	End Class
#End Region	

End Class
