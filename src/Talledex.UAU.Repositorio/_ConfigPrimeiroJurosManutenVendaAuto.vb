' Maps rows of the ConfigPrimeiroJurosManutenVendaAuto table onto a record-set-backed entity built
' on SqlClientEntity. It gives typed and string accessors for the six columns and builds the ADO
' commands that load, insert, update and delete them. Num_cjmv is the key and identity column:
' inserts leave it out of the column list and read it back through an output parameter, while
' deletes and key lookups bind it alone. The Info-based AddNew, Insert and Alter run ValidaDados
' before their work, while the Delete overloads first call ValidaDELETE and, after the base
' delete, also remove the matching row from the record set already loaded. Where, Aggregate and
' Joins lazily build helpers that register conditions on the base Query and cache one object per
' column until reset.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' The table name that the constructor puts in QuerySource is the one every SQL statement built
''' below uses.
''' </summary>
Public MustInherit Class _ConfigPrimeiroJurosManutenVendaAuto
	Inherits SqlClientEntity

		Public Sub New() 
			' LoadAll, LoadByPrimaryKey and the insert and delete commands all read QuerySource,
			' so changing this value retargets all of them at once.
			Me.QuerySource = "ConfigPrimeiroJurosManutenVendaAuto"
		End Sub

        ''' <summary>
        ''' Plain row start from the base class; the AddNew overload that takes an Info object
        ''' validates first and then fills the row.
        ''' </summary>
        Public Overrides Sub AddNew()
            MyBase.AddNew()
        End Sub

		''' <summary>
		''' Selects every row with a text command; parameters stays Nothing because the statement
		''' has no placeholders. The Boolean is whatever LoadFromSql returns.
		''' </summary>
		Public Function LoadAll() As Boolean
	
			Dim parameters As ListDictionary = Nothing
			
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
	
		End Function

		''' <summary>
		''' The final text is the parameter declaration block, then "SELECT * FROM
		''' [ConfigPrimeiroJurosManutenVendaAuto] WHERE ", then the key condition from
		''' GetWherePrimaryKey. That condition is appended at the return, because wherePrimaryKey is
		''' still empty when the SELECT text is first built.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal Num_cjmv As Int64) As Boolean

			Dim parameters As ListDictionary = New ListDictionary()
			Dim wherePrimaryKey As String = ""
			
			' The BigInt parameter object is the dictionary key and the requested key value is its
			' entry; CriaDeclaracaoParametros turns this dictionary into the declaration text.
			parameters.Add(_ConfigPrimeiroJurosManutenVendaAuto.Parameters.Num_cjmv, Num_cjmv)
		
			Dim cmdParameters as String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
			cmdParameters = cmdParameters + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
			
			wherePrimaryKey = MyBase.GetWherePrimaryKey()

			Return MyBase.LoadFromSql(cmdParameters + wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)
			
		End Function

		''' <summary>
		''' COM-exposed twin of ColumnNames. Its instance properties return the same column-name
		''' strings, because ColumnNames is marked not visible to COM. ColumnNamesCOM hands out an
		''' instance.
		''' </summary>
		<ComClass()> _
		Public Class ConfigPrimeiroJurosManutenVendaAutoColumnNames

			Public Sub New()
				MyBase.New()
			End Sub

			' Retorna o nome da coluna NUM_CJMV
			Public ReadOnly Property Num_cjmv() As String
				Get
					Return "Num_cjmv"
				End Get
			End Property
			' Retorna o nome da coluna NUMMVA_CJMV
			Public ReadOnly Property NumMva_cjmv() As String
				Get
					Return "NumMva_cjmv"
				End Get
			End Property
			' Retorna o nome da coluna EMPRESA_CJMV
			Public ReadOnly Property Empresa_cjmv() As String
				Get
					Return "Empresa_cjmv"
				End Get
			End Property
			' Retorna o nome da coluna OBRA_CJMV
			Public ReadOnly Property Obra_cjmv() As String
				Get
					Return "Obra_cjmv"
				End Get
			End Property
			' Retorna o nome da coluna NUMOBE_CJMV
			Public ReadOnly Property NumObe_cjmv() As String
				Get
					Return "NumObe_cjmv"
				End Get
			End Property
			' Retorna o nome da coluna NOVADATAPRIMEIROJUROS_CJMV
			Public ReadOnly Property NovaDataPrimeiroJuros_cjmv() As String
				Get
					Return "NovaDataPrimeiroJuros_cjmv"
				End Get
			End Property
	
		End Class

		''' <summary>
		''' Constant column names used by the Where, Aggregate and Join helpers below. Because VB
		''' lookup ignores case, those helpers can write ColumnNames.Num_Cjmv and still reach
		''' Num_cjmv.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)> _
		Public Class ColumnNames
	
			Public Const Num_cjmv As String = "Num_cjmv"
			Public Const NumMva_cjmv As String = "NumMva_cjmv"
			Public Const Empresa_cjmv As String = "Empresa_cjmv"
			Public Const Obra_cjmv As String = "Obra_cjmv"
			Public Const NumObe_cjmv As String = "NumObe_cjmv"
			Public Const NovaDataPrimeiroJuros_cjmv As String = "NovaDataPrimeiroJuros_cjmv"

		End Class
		
		''' <summary>
		''' A Static local in an instance method lives per entity object, so each entity creates one
		''' instance on its first call and returns that same instance afterwards.
		''' </summary>
		Public Function ColumnNamesCOM() As ConfigPrimeiroJurosManutenVendaAutoColumnNames
			Static nomesColunas As ConfigPrimeiroJurosManutenVendaAutoColumnNames
			If(nomesColunas Is Nothing) Then
				nomesColunas = New ConfigPrimeiroJurosManutenVendaAutoColumnNames
			End If
			Return nomesColunas
		End Function

        ''' <summary>
        ''' One Field slot per column. The typed properties pass the matching slot and the column
        ''' name to GetField on every access.
        ''' </summary>
        Private Class MyFields
            Property Num_cjmv As Field
            Property NumMva_cjmv As Field
            Property Empresa_cjmv As Field
            Property Obra_cjmv As Field
            Property NumObe_cjmv As Field
            Property NovaDataPrimeiroJuros_cjmv As Field
        End Class
        Private fields As New MyFields

            ''' <summary>
            ''' Each typed accessor reads or writes the current row through the base helper that
            ''' matches the column's SQL type: BigInt as Int64, SmallInt as Int16, VarChar as
            ''' String, Int as Int32, DateTime as DateTime. The s_ properties further down wrap
            ''' these for null handling.
            ''' </summary>
            Public Overridable Property Num_cjmv As Int64
            Get
				Return MyBase.GetLong(MyBase.GetField(Me.fields.Num_cjmv, "Num_cjmv"))
			End Get
			Set
                MyBase.SetLong(MyBase.GetField(Me.fields.Num_cjmv, "Num_cjmv"), Value)
			End Set
		End Property
			Public Overridable Property NumMva_cjmv As Int64
            Get
				Return MyBase.GetLong(MyBase.GetField(Me.fields.NumMva_cjmv, "NumMva_cjmv"))
			End Get
			Set
                MyBase.SetLong(MyBase.GetField(Me.fields.NumMva_cjmv, "NumMva_cjmv"), Value)
			End Set
		End Property
			Public Overridable Property Empresa_cjmv As Int16
            Get
				Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_cjmv, "Empresa_cjmv"))
			End Get
			Set
                MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_cjmv, "Empresa_cjmv"), Value)
			End Set
		End Property
			Public Overridable Property Obra_cjmv As String
            Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_cjmv, "Obra_cjmv"))
			End Get
			Set
                MyBase.SetString(MyBase.GetField(Me.fields.Obra_cjmv, "Obra_cjmv"), Value)
			End Set
		End Property
			''' <summary>
			''' NumObe_cjmv and NovaDataPrimeiroJuros_cjmv are the two columns that AddNew and
			''' GetInfoData treat as nullable.
			''' </summary>
			Public Overridable Property NumObe_cjmv As Int32
            Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumObe_cjmv, "NumObe_cjmv"))
			End Get
			Set
                MyBase.SetInteger(MyBase.GetField(Me.fields.NumObe_cjmv, "NumObe_cjmv"), Value)
			End Set
		End Property
			Public Overridable Property NovaDataPrimeiroJuros_cjmv As DateTime
            Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.NovaDataPrimeiroJuros_cjmv, "NovaDataPrimeiroJuros_cjmv"))
			End Get
			Set
                MyBase.SetDateTime(MyBase.GetField(Me.fields.NovaDataPrimeiroJuros_cjmv, "NovaDataPrimeiroJuros_cjmv"), Value)
			End Set
		End Property

        ''' <summary>
        ''' String form of the column. A null column reads as String.Empty, and assigning
        ''' String.Empty stores null instead of parsing. Any other text goes through SetLongAsString
        ''' and then the typed setter. Example: "" leads to SetColumnNull("Num_cjmv"); "42" assigns
        ''' SetLongAsString("42") to Num_cjmv.
        ''' </summary>
        Public Overridable Property s_Num_cjmv As String
            Get
                If Me.IsColumnNull("Num_cjmv") Then Return String.Empty
                Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.Num_cjmv, "Num_cjmv"))
            End Get
            Set
                ' VB's string = treats Nothing and "" as equal, so assigning Nothing also takes
                ' the null branch. The same holds in every s_ setter below.
                If String.Empty = Value Then
                    Me.SetColumnNull("Num_cjmv")
                Else
                    Me.Num_cjmv = MyBase.SetLongAsString(Value)
                End If
            End Set
		End Property
		Public Overridable Property s_NumMva_cjmv As String
            Get
                If Me.IsColumnNull("NumMva_cjmv") Then Return String.Empty
                Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.NumMva_cjmv, "NumMva_cjmv"))
            End Get
            Set
                If String.Empty = Value Then
                    Me.SetColumnNull("NumMva_cjmv")
                Else
                    Me.NumMva_cjmv = MyBase.SetLongAsString(Value)
                End If
            End Set
		End Property
		Public Overridable Property s_Empresa_cjmv As String
            Get
                If Me.IsColumnNull("Empresa_cjmv") Then Return String.Empty
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_cjmv, "Empresa_cjmv"))
            End Get
            Set
                If String.Empty = Value Then
                    Me.SetColumnNull("Empresa_cjmv")
                Else
                    Me.Empresa_cjmv = MyBase.SetShortAsString(Value)
                End If
            End Set
		End Property
		''' <summary>
		''' Because the empty-string test runs first, s_Obra_cjmv cannot store an empty text; both
		''' "" and Nothing become a null column.
		''' </summary>
		Public Overridable Property s_Obra_cjmv As String
            Get
                If Me.IsColumnNull("Obra_cjmv") Then Return String.Empty
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_cjmv, "Obra_cjmv"))
            End Get
            Set
                If String.Empty = Value Then
                    Me.SetColumnNull("Obra_cjmv")
                Else
                    Me.Obra_cjmv = MyBase.SetStringAsString(Value)
                End If
            End Set
		End Property
		Public Overridable Property s_NumObe_cjmv As String
            Get
                If Me.IsColumnNull("NumObe_cjmv") Then Return String.Empty
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumObe_cjmv, "NumObe_cjmv"))
            End Get
            Set
                If String.Empty = Value Then
                    Me.SetColumnNull("NumObe_cjmv")
                Else
                    Me.NumObe_cjmv = MyBase.SetIntegerAsString(Value)
                End If
            End Set
		End Property
		''' <summary>
		''' The date is converted to and from text by the base GetDateTimeAsString and
		''' SetDateTimeAsString, so the text format follows those helpers.
		''' </summary>
		Public Overridable Property s_NovaDataPrimeiroJuros_cjmv As String
            Get
                If Me.IsColumnNull("NovaDataPrimeiroJuros_cjmv") Then Return String.Empty
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.NovaDataPrimeiroJuros_cjmv, "NovaDataPrimeiroJuros_cjmv"))
            End Get
            Set
                If String.Empty = Value Then
                    Me.SetColumnNull("NovaDataPrimeiroJuros_cjmv")
                Else
                    Me.NovaDataPrimeiroJuros_cjmv = MyBase.SetDateTimeAsString(Value)
                End If
            End Set
		End Property


		''' <summary>
		''' Created on first access and then reused. Conditions set through Where therefore build up
		''' on the same Query until WhereClauseReset clears them.
		''' </summary>
		Public ReadOnly Property Where() As WhereClause
			Get
				If(_whereClause Is Nothing) Then
					_whereClause = new WhereClause(Me)
				End If
	
				Return _whereClause
			End Get
		End Property
	
		''' <summary>
		''' Same lazy pattern for aggregate parameters; AggregateClauseReset clears them.
		''' </summary>
		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				If(_aggregateClause Is Nothing) Then
					_aggregateClause = New AggregateClause(Me)
				End If
	
				Return _aggregateClause
			End Get
		End Property
		
		''' <summary>
		''' One ADO parameter factory per column, with its SQL type and size: 5 for the VarChar
		''' Obra_cjmv, 0 for the rest. Each property access calls the factory again rather than
		''' returning a stored field. The names carry "@", which GetInsertCommand and
		''' AddJoinCondition strip to get column names.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)> _
		Public Class Parameters
		
			Public Shared ReadOnly Property Num_cjmv As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_cjmv", SqlDbType.BigInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumMva_cjmv As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumMva_cjmv", SqlDbType.BigInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_cjmv As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cjmv", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_cjmv As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_cjmv", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumObe_cjmv As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumObe_cjmv", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NovaDataPrimeiroJuros_cjmv As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NovaDataPrimeiroJuros_cjmv", SqlDbType.DateTime, 0)
			End Get
		End Property


		End Class

		
		''' <summary>
		''' Builds "INSERT INTO [table] (cols) VALUES (?,...) SELECT ? = SCOPE_IDENTITY()".
		''' CreateParameters appends all six parameters with the key last. The loop lists each other
		''' parameter as a column with a "?" placeholder. The key parameter, switched to output,
		''' binds to the trailing "?", so the new identity value comes back in it. Placeholders bind
		''' by position, so this works only while the key stays last in CreateParameters.
		''' </summary>
		Protected Overrides Function GetInsertCommand() As UAUADODB.Command
			Dim e As New UAUADODB.CommandClass
			Dim Columns As New Text.StringBuilder
			Dim Values As New Text.StringBuilder
	
			e.CommandType = CommandTypeEnum.adCmdText
				
			Me.CreateParameters(e)
	
				Dim p As UAUADODB.Parameter
				For Each p In e.Parameters						
					' The key is skipped so the database can assign it. Before trimming, Columns
					' holds
					' "[NumMva_cjmv],[Empresa_cjmv],[Obra_cjmv],[NumObe_cjmv],[NovaDataPrimeiroJuros_cjmv],"
					' and Values holds "?,?,?,?,?,".
					If p.Name <> _ConfigPrimeiroJurosManutenVendaAuto.Parameters.Num_cjmv.Name Then
						Columns.Append("[")
						Columns.Append(p.Name.Replace("@", ""))
						Columns.Append("],")
						Values.Append("?,")						
					End If
				Next
	
				Dim param As New UAUADODB.ParameterClass
				e.Parameters.Item(_ConfigPrimeiroJurosManutenVendaAuto.Parameters.Num_cjmv.Name).Direction = ParameterDirectionEnum.adParamOutput
				' ToString(0, Length - 1) drops the trailing comma from each builder. With five
				' non-key parameters neither builder is empty at this point.
				e.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ",
	Me.QuerySource, Columns.ToString(0, Columns.Length - 1), Values.ToString(0, Values.Length - 1), "?")					
			Return e
		End Function

		''' <summary>
		''' Appends all six parameters in CreateParameters order and lets the base GetSQLUpdate
		''' write the statement text from that collection.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
			Dim e As New UAUADODB.CommandClass
	
			e.CommandType = CommandTypeEnum.adCmdText
				
			Me.CreateParameters(e)
				
			e.CommandText = Me.GetSQLUpdate(e.Parameters)

			Return e
		End Function

		''' <summary>
		''' Binds only the key parameter. The text is the declaration block from
		''' CriaDeclaracaoParametros followed by DELETE with the base class's primary-key condition.
		''' </summary>
		Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
			Dim builder As New Text.StringBuilder()
			Dim e As New UAUADODB.CommandClass
			e.CommandType = CommandTypeEnum.adCmdText
			e.Parameters.Append(_ConfigPrimeiroJurosManutenVendaAuto.Parameters.Num_cjmv)

			e.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(e)
			e.CommandText =  e.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
			
			Return e
		End Function

		
		''' <summary>
		''' Order matters: GetInsertCommand needs Num_cjmv as the last parameter so it matches the
		''' final "?" after SCOPE_IDENTITY.
		''' </summary>
		Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)				
			cmd.Parameters.Append(_ConfigPrimeiroJurosManutenVendaAuto.Parameters.NumMva_cjmv)				
			cmd.Parameters.Append(_ConfigPrimeiroJurosManutenVendaAuto.Parameters.Empresa_cjmv)				
			cmd.Parameters.Append(_ConfigPrimeiroJurosManutenVendaAuto.Parameters.Obra_cjmv)				
			cmd.Parameters.Append(_ConfigPrimeiroJurosManutenVendaAuto.Parameters.NumObe_cjmv)				
			cmd.Parameters.Append(_ConfigPrimeiroJurosManutenVendaAuto.Parameters.NovaDataPrimeiroJuros_cjmv)				
			cmd.Parameters.Append(_ConfigPrimeiroJurosManutenVendaAuto.Parameters.Num_cjmv)				
		End Sub

		''' <summary>
		''' The key has a single column, and GetIdentityField names the same column, so the key is
		''' also the database-generated identity.
		''' </summary>
		Protected Overrides Function GetPrimaryKeyFields() As String()
			'return the primary key fields
			Dim pk() As String = {"Num_cjmv"}
			Return pk
		End Function

		Protected Overrides Function GetIdentityField() As String

			Return "Num_cjmv"
			
		End Function


		''' <summary> 
		''' Se Index (começando com 1) for maior do que o total de registos, põe no último, senão, vai para o anterior ao index. 
		''' </summary>
		Public Sub Item(ByVal Index As Integer)
			' Moves are counted from the position Rewind sets. An Index at or above RowCount gives
			' RowCount - 1 calls to MoveNext (RowCount 3, Index 5: two moves). An Index of 0 or
			' less gives no moves. Any other Index gives Index moves (Index 2: two moves).
			If Index >= MyBase.RowCount Then
				MyBase.Rewind()
				Dim i As Integer = 0
				Do While i <= MyBase.RowCount - 2
					MyBase.MoveNext()
					i = i + 1
				Loop
			ElseIf Index <= 0 Then
				MyBase.Rewind()
			Else
				MyBase.Rewind()
				Dim i As Integer = 0
				Do While i <= Index - 1
					MyBase.MoveNext()
					i = i + 1
				Loop
			End If
		End Sub


	''' <summary>
	''' Creates the proxy on first access and registers it with Query.SetJoins only then; later
	''' calls return the same registered proxy.
	''' </summary>
	Public ReadOnly Property Joins() as JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
	
		End Get
	End Property

	''' <summary>
	''' Thin wrapper over ValidaDadosNotNull. The bare Throw rethrows the same exception and keeps
	''' its original stack trace.
	''' </summary>
	Private Sub ValidaDados(objConfigPrimeiroJurosManutenVendaAutoInfo As ConfigPrimeiroJurosManutenVendaAutoInfo)
		Try

            ValidaDadosNotNull(objConfigPrimeiroJurosManutenVendaAutoInfo)

		Catch e As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Both Delete overloads call this first. With its empty body, no key is rejected here.
	''' </summary>
	Private Sub ValidaDELETE(ByVal Num_cjmv As Int64)
	End Sub

	''' <summary>
	''' Collects the names of required fields that are Nothing into a comma-terminated list and
	''' throws ExceptionValoresInvalidos with that list. Only Obra_cjmv is checked, so a missing
	''' Obra_cjmv gives "Obra_cjmv,". A Nothing argument fails with NullReferenceException before
	''' the check.
	''' </summary>
	Private Sub ValidaDadosNotNull(objConfigPrimeiroJurosManutenVendaAutoInfo As ConfigPrimeiroJurosManutenVendaAutoInfo)

		Dim colunasNotNull As String = ""
		Try
			If objConfigPrimeiroJurosManutenVendaAutoInfo.Obra_cjmv Is Nothing Then _
				colunasNotNull = colunasNotNull & "Obra_cjmv," 

			If colunasNotNull <> "" Then Throw New ExceptionValoresInvalidos("", colunasNotNull)
		Catch e As Exception
			Throw
		End Try
	End Sub

	''' <summary> Verifica se existe um registo com a mesma chave mas não Apaga e começa um Update</summary>
	Public Overloads Sub AddNew(ByVal objConfigPrimeiroJurosManutenVendaAutoInfo As ConfigPrimeiroJurosManutenVendaAutoInfo) 
		' When rows are loaded, FindByPrimaryKey searches them. If EOF stays False, the found row
		' stays current and the assignments below overwrite it; otherwise a new row is started.
		' With no rows loaded the search is skipped. Num_cjmv is not copied from the info object
		' here.
		Try

			ValidaDados(objConfigPrimeiroJurosManutenVendaAutoInfo)

			If(Me.RowCount <> 0) Then
				MyBase.FindByPrimaryKey(objConfigPrimeiroJurosManutenVendaAutoInfo)
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			Me.NumMva_cjmv = objConfigPrimeiroJurosManutenVendaAutoInfo.NumMva_Cjmv
			Me.Empresa_cjmv = objConfigPrimeiroJurosManutenVendaAutoInfo.Empresa_Cjmv
			Me.Obra_cjmv = objConfigPrimeiroJurosManutenVendaAutoInfo.Obra_Cjmv
				' For the nullable columns, a null in the info object becomes a null column here
				' rather than the info's default value.
				If objConfigPrimeiroJurosManutenVendaAutoInfo.IsColumnNull(objConfigPrimeiroJurosManutenVendaAutoInfo.ColumnNames().NumObe_Cjmv) Then
					MyBase.SetColumnNull(objConfigPrimeiroJurosManutenVendaAutoInfo.ColumnNames().NumObe_Cjmv)
				Else
					Me.NumObe_cjmv = objConfigPrimeiroJurosManutenVendaAutoInfo.NumObe_Cjmv
				End If
				If objConfigPrimeiroJurosManutenVendaAutoInfo.IsColumnNull(objConfigPrimeiroJurosManutenVendaAutoInfo.ColumnNames().NovaDataPrimeiroJuros_Cjmv) Then
					MyBase.SetColumnNull(objConfigPrimeiroJurosManutenVendaAutoInfo.ColumnNames().NovaDataPrimeiroJuros_Cjmv)
				Else
					Me.NovaDataPrimeiroJuros_cjmv = objConfigPrimeiroJurosManutenVendaAutoInfo.NovaDataPrimeiroJuros_Cjmv
				End If

		Catch e As Exception
			Throw
		End Try

	End Sub

	''' <summary> Insere um Item na Tabela</summary>	
	Public Function [Insert](ByVal objConfigPrimeiroJurosManutenVendaAutoInfo As ConfigPrimeiroJurosManutenVendaAutoInfo) As Integer
		' Validates, passes the info object to MyBase.Insert, then returns the info's Num_Cjmv as
		' read after that call. CInt raises OverflowException for a value outside the Int32 range,
		' and the catch rethrows it.
		Try
			ValidaDados(objConfigPrimeiroJurosManutenVendaAutoInfo)
			MyBase.Insert(objConfigPrimeiroJurosManutenVendaAutoInfo)
			Return CInt(objConfigPrimeiroJurosManutenVendaAutoInfo.Num_Cjmv)
		Catch e As Exception
			Throw
		End Try
	End Function


    ''' <summary> Efectua o Update de um Registo de configPrimeiroJurosManutenVendaAuto</summary>
    ''' <param name="objconfigPrimeiroJurosManutenVendaAutoInfo">A Chave do registo encontra-se na class objconfigPrimeiroJurosManutenVendaAutoInfo</param>
	Public Sub Alter(ByVal objConfigPrimeiroJurosManutenVendaAutoInfo As ConfigPrimeiroJurosManutenVendaAutoInfo) 
		Try
			' Validation runs before the base Alter, so an info object without Obra_cjmv is
			' rejected with ExceptionValoresInvalidos before any update is tried.
			ValidaDados(objConfigPrimeiroJurosManutenVendaAutoInfo)
			MyBase.Alter(objConfigPrimeiroJurosManutenVendaAutoInfo)
		Catch e As Exception
			Throw
		End Try
	End Sub

	''' <summary> Apaga um Item da Tabela</summary>
	''' <param name="Num_cjmv">Chave Primaria da Tabela</param>
	Public Sub Delete(ByVal Num_cjmv As Int64)
		Try
            ' Wraps the key in a new info object with only Num_cjmv set, so both overloads share
            ' the same deletion steps.
            ValidaDELETE(Num_cjmv)
            Dim objConfigPrimeiroJurosManutenVendaAutoInfo As New ConfigPrimeiroJurosManutenVendaAutoInfo
            objConfigPrimeiroJurosManutenVendaAutoInfo.Num_cjmv = Num_cjmv
            Delete(objConfigPrimeiroJurosManutenVendaAutoInfo)
        Catch e As Exception
			Throw
		End Try
	End Sub

	''' <summary> Apaga um Item da Tabela</summary>
	''' <param name="objConfigPrimeiroJurosManutenVendaAutoInfo">Apenas é necessário primary keys mas podem passar a class completa com todos os dados</param>
	Public Sub Delete(ByVal objConfigPrimeiroJurosManutenVendaAutoInfo As ConfigPrimeiroJurosManutenVendaAutoInfo)
        Dim objConfigPrimeiroJurosManutenVendaAuto As New ConfigPrimeiroJurosManutenVendaAuto

        Try
            ValidaDELETE(objConfigPrimeiroJurosManutenVendaAutoInfo.Num_Cjmv)
            ' The base delete runs first; the steps after it only keep the record set already
            ' loaded in step with it.
            MyBase.Delete(objConfigPrimeiroJurosManutenVendaAutoInfo)
			If(Me.RowCount <> 0) Then
				' Position and filter are saved before the search and restored after it, so the
				' caller's cursor and filter survive the lookup.
				Me.ArmazenarPosicaoEFiltro()
                ' A fresh info object holding just the key is searched for, so any other fields
                ' the caller filled in cannot affect the match.
                Dim entityConfigPrimeiroJurosManutenVendaAutoInfo As New ConfigPrimeiroJurosManutenVendaAutoInfo
                entityConfigPrimeiroJurosManutenVendaAutoInfo.Num_cjmv = objConfigPrimeiroJurosManutenVendaAutoInfo.Num_cjmv
                Me.FindByPrimaryKey(entityConfigPrimeiroJurosManutenVendaAutoInfo)
				' If the key is not among the loaded rows, EOF is True and nothing is removed
				' locally. Otherwise only the current row is deleted, and its change is accepted.
				If(CType(Me.DefaultView, RecordsetClass).EOF = False) Then
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If
		Catch e As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>Descreve de forma dinâmica o conteúdo completo de uma entidade numa estrutura ConfigPrimeiroJurosManutenVendaAutoInfo que é facilmente retornada num WebServices  
	''' ou passada para class próprias </summary>
	''' <remarks> Deve-se usar nos métodos tipo GetConfigPrimeiroJurosManutenVendaAuto em que apenas se pretende obter uma vista sobre a entidade</remarks>
	Public Function GetInfoData() As ConfigPrimeiroJurosManutenVendaAutoInfo


        Dim config As New ConfigPrimeiroJurosManutenVendaAutoInfo


        ' The block is skipped when BOF or EOF is set, where there is no current row. In that
        ' case the returned object keeps its default values.
        If CType(MyBase.DefaultView, RecordsetClass).EOF = False AndAlso CType(MyBase.DefaultView, RecordsetClass).BOF = False Then
			config.Num_cjmv = me.Num_cjmv
			config.NumMva_cjmv = me.NumMva_cjmv
			config.Empresa_cjmv = me.Empresa_cjmv
			config.Obra_cjmv = me.Obra_cjmv
			' Nullable columns are copied only when not null and otherwise keep the info's default
			' values, the reverse of AddNew's handling.
			If Not MyBase.IsColumnNull("NumObe_cjmv") Then
				config.NumObe_cjmv = me.NumObe_cjmv
			End If		
			If Not MyBase.IsColumnNull("NovaDataPrimeiroJuros_cjmv") Then
				config.NovaDataPrimeiroJuros_cjmv = me.NovaDataPrimeiroJuros_cjmv
			End If		
        End If
        Return config

    End Function


    ''' <summary>
    ''' Backing fields for the lazily created Where, Aggregate and Joins helpers.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing
        ''' <summary>
        ''' Works in two layers. Each access to a TearOff property builds a new equality
        ''' WhereParameter and adds it to the entity's Query. The properties below cache the first
        ''' parameter per column, so repeated reads of Where.Num_cjmv reuse one condition instead of
        ''' adding another.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(false)> _
    Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff is Nothing then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(false)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_Cjmv() As WhereParameter
				Get
					' Every access adds another condition; reading TearOff.Num_Cjmv twice
					' registers two parameters on Num_cjmv.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Cjmv, Parameters.Num_Cjmv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMva_Cjmv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMva_Cjmv, Parameters.NumMva_Cjmv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_Cjmv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_Cjmv, Parameters.Empresa_Cjmv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_Cjmv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_Cjmv, Parameters.Obra_Cjmv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumObe_Cjmv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumObe_Cjmv, Parameters.NumObe_Cjmv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NovaDataPrimeiroJuros_Cjmv() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NovaDataPrimeiroJuros_Cjmv, Parameters.NovaDataPrimeiroJuros_Cjmv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		
		Public ReadOnly Property Num_cjmv() As WhereParameter 
			Get
				' Cached per WhereClause. Since Where itself is cached on the entity, this
				' condition stays in place until WhereClauseReset runs.
				If _Num_cjmv_W Is Nothing Then
					_Num_cjmv_W = TearOff.Num_Cjmv
				End If
				Return _Num_cjmv_W
			End Get
		End Property

		Public ReadOnly Property NumMva_cjmv() As WhereParameter 
			Get
				If _NumMva_cjmv_W Is Nothing Then
					_NumMva_cjmv_W = TearOff.NumMva_Cjmv
				End If
				Return _NumMva_cjmv_W
			End Get
		End Property

		Public ReadOnly Property Empresa_cjmv() As WhereParameter 
			Get
				If _Empresa_cjmv_W Is Nothing Then
					_Empresa_cjmv_W = TearOff.Empresa_Cjmv
				End If
				Return _Empresa_cjmv_W
			End Get
		End Property

		Public ReadOnly Property Obra_cjmv() As WhereParameter 
			Get
				If _Obra_cjmv_W Is Nothing Then
					_Obra_cjmv_W = TearOff.Obra_Cjmv
				End If
				Return _Obra_cjmv_W
			End Get
		End Property

		Public ReadOnly Property NumObe_cjmv() As WhereParameter 
			Get
				If _NumObe_cjmv_W Is Nothing Then
					_NumObe_cjmv_W = TearOff.NumObe_Cjmv
				End If
				Return _NumObe_cjmv_W
			End Get
		End Property

		Public ReadOnly Property NovaDataPrimeiroJuros_cjmv() As WhereParameter 
			Get
				If _NovaDataPrimeiroJuros_cjmv_W Is Nothing Then
					_NovaDataPrimeiroJuros_cjmv_W = TearOff.NovaDataPrimeiroJuros_Cjmv
				End If
				Return _NovaDataPrimeiroJuros_cjmv_W
			End Get
		End Property


		Private _Num_cjmv_W As WhereParameter = Nothing
		Private _NumMva_cjmv_W As WhereParameter = Nothing
		Private _Empresa_cjmv_W As WhereParameter = Nothing
		Private _Obra_cjmv_W As WhereParameter = Nothing
		Private _NumObe_cjmv_W As WhereParameter = Nothing
		Private _NovaDataPrimeiroJuros_cjmv_W As WhereParameter = Nothing

			''' <summary>
			''' The cache fields and the Query hold the same parameters, so both are cleared.
			''' Clearing only the fields would leave the old conditions in the query, and the next
			''' access would add a second one.
			''' </summary>
			Public Sub WhereClauseReset()

			_Num_cjmv_W = Nothing
			_NumMva_cjmv_W = Nothing
			_Empresa_cjmv_W = Nothing
			_Obra_cjmv_W = Nothing
			_NumObe_cjmv_W = Nothing
			_NovaDataPrimeiroJuros_cjmv_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Same two layers as WhereClause, using AddAggregateParameter and no operand.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff is Nothing then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(false)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		''' <summary>
		''' Each access adds another aggregate parameter to the Query; the cached properties below
		''' prevent that on repeated reads.
		''' </summary>
		Public ReadOnly Property Num_Cjmv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_Cjmv, Parameters.Num_Cjmv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMva_Cjmv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMva_Cjmv, Parameters.NumMva_Cjmv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_Cjmv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Cjmv, Parameters.Empresa_Cjmv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_Cjmv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_Cjmv, Parameters.Obra_Cjmv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumObe_Cjmv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumObe_Cjmv, Parameters.NumObe_Cjmv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NovaDataPrimeiroJuros_Cjmv() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NovaDataPrimeiroJuros_Cjmv, Parameters.NovaDataPrimeiroJuros_Cjmv)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		
		Public ReadOnly Property Num_cjmv() As AggregateParameter 
			Get
				If _Num_cjmv_W Is Nothing Then
					_Num_cjmv_W = TearOff.Num_Cjmv
				End If
				Return _Num_cjmv_W
			End Get
		End Property

		Public ReadOnly Property NumMva_cjmv() As AggregateParameter 
			Get
				If _NumMva_cjmv_W Is Nothing Then
					_NumMva_cjmv_W = TearOff.NumMva_Cjmv
				End If
				Return _NumMva_cjmv_W
			End Get
		End Property

		Public ReadOnly Property Empresa_cjmv() As AggregateParameter 
			Get
				If _Empresa_cjmv_W Is Nothing Then
					_Empresa_cjmv_W = TearOff.Empresa_Cjmv
				End If
				Return _Empresa_cjmv_W
			End Get
		End Property

		Public ReadOnly Property Obra_cjmv() As AggregateParameter 
			Get
				If _Obra_cjmv_W Is Nothing Then
					_Obra_cjmv_W = TearOff.Obra_Cjmv
				End If
				Return _Obra_cjmv_W
			End Get
		End Property

		Public ReadOnly Property NumObe_cjmv() As AggregateParameter 
			Get
				If _NumObe_cjmv_W Is Nothing Then
					_NumObe_cjmv_W = TearOff.NumObe_Cjmv
				End If
				Return _NumObe_cjmv_W
			End Get
		End Property

		Public ReadOnly Property NovaDataPrimeiroJuros_cjmv() As AggregateParameter 
			Get
				If _NovaDataPrimeiroJuros_cjmv_W Is Nothing Then
					_NovaDataPrimeiroJuros_cjmv_W = TearOff.NovaDataPrimeiroJuros_Cjmv
				End If
				Return _NovaDataPrimeiroJuros_cjmv_W
			End Get
		End Property


		Private _Num_cjmv_W As AggregateParameter = Nothing
		Private _NumMva_cjmv_W As AggregateParameter = Nothing
		Private _Empresa_cjmv_W As AggregateParameter = Nothing
		Private _Obra_cjmv_W As AggregateParameter = Nothing
		Private _NumObe_cjmv_W As AggregateParameter = Nothing
		Private _NovaDataPrimeiroJuros_cjmv_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes them from the Query together, for the same
		''' reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_cjmv_W = Nothing
		_NumMva_cjmv_W = Nothing
		_Empresa_cjmv_W = Nothing
		_Obra_cjmv_W = Nothing
		_NumObe_cjmv_W = Nothing
		_NovaDataPrimeiroJuros_cjmv_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class


        ''' <summary>
        ''' Wraps one JoinParameter taken from JoinsProxy. The conditions live in that
        ''' JoinParameter's JoinConditions, keyed by column text, while the _J fields cache them per
        ''' JoinClause.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(false)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter as JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff is Nothing then
					_tearOff = new TearOffJoinParameter(_joinparameter)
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
		''' Clears the JoinParameter's conditions and the cached fields together, so no cached field
		''' keeps pointing at a condition that was removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_cjmv_J = Nothing
			_NumMva_cjmv_J = Nothing
			_Empresa_cjmv_J = Nothing
			_Obra_cjmv_J = Nothing
			_NumObe_cjmv_J = Nothing
			_NovaDataPrimeiroJuros_cjmv_J = Nothing
		End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional ByVal Operand As DAL.WhereParameter.Operand = DAL.WhereParameter.Operand.Equal) As JoinCondition
            Dim WColumn As String

            If FromJoinClause Is Nothing Then
                WColumn = ColumnParameter.Name.Replace("@", "")
            Else
                WColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & ".[" & ColumnParameter.Name.Replace("@", "") + "]"
            End If
            If _joinparameter.JoinConditions.ContainsKey(WColumn) Then
                Return _joinparameter.JoinConditions.Item(WColumn)
            Else
                Dim jc As New JoinCondition(WColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
                Return jc
            End If
        End Function

	''' <summary>
	''' Looks conditions up by bare column name and creates a missing one tagged with the table
	''' name. Because the check runs against the shared JoinConditions, repeated access does not
	''' duplicate a condition even through a new JoinClause.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub
	
		Public ReadOnly Property Num_Cjmv() As JoinCondition
			Get
												
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_Cjmv) Then
					Return Me._clause.JoinConditions(ColumnNames.Num_Cjmv)
				Else

					Dim jc As JoinCondition = New JoinCondition(ColumnNames.Num_Cjmv, Parameters.Num_Cjmv, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigPrimeiroJurosManutenVendaAuto")
                    Me._clause.AddJoinCondition(jc)
					Return jc
				End If
			 End Get
		End Property

		Public ReadOnly Property NumMva_Cjmv() As JoinCondition
			Get
												
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumMva_Cjmv) Then
					Return Me._clause.JoinConditions(ColumnNames.NumMva_Cjmv)
				Else

					Dim jc As JoinCondition = New JoinCondition(ColumnNames.NumMva_Cjmv, Parameters.NumMva_Cjmv, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigPrimeiroJurosManutenVendaAuto")
                    Me._clause.AddJoinCondition(jc)
					Return jc
				End If
			 End Get
		End Property

		Public ReadOnly Property Empresa_Cjmv() As JoinCondition
			Get
												
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_Cjmv) Then
					Return Me._clause.JoinConditions(ColumnNames.Empresa_Cjmv)
				Else

					Dim jc As JoinCondition = New JoinCondition(ColumnNames.Empresa_Cjmv, Parameters.Empresa_Cjmv, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigPrimeiroJurosManutenVendaAuto")
                    Me._clause.AddJoinCondition(jc)
					Return jc
				End If
			 End Get
		End Property

		Public ReadOnly Property Obra_Cjmv() As JoinCondition
			Get
												
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_Cjmv) Then
					Return Me._clause.JoinConditions(ColumnNames.Obra_Cjmv)
				Else

					Dim jc As JoinCondition = New JoinCondition(ColumnNames.Obra_Cjmv, Parameters.Obra_Cjmv, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigPrimeiroJurosManutenVendaAuto")
                    Me._clause.AddJoinCondition(jc)
					Return jc
				End If
			 End Get
		End Property

		Public ReadOnly Property NumObe_Cjmv() As JoinCondition
			Get
												
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumObe_Cjmv) Then
					Return Me._clause.JoinConditions(ColumnNames.NumObe_Cjmv)
				Else

					Dim jc As JoinCondition = New JoinCondition(ColumnNames.NumObe_Cjmv, Parameters.NumObe_Cjmv, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigPrimeiroJurosManutenVendaAuto")
                    Me._clause.AddJoinCondition(jc)
					Return jc
				End If
			 End Get
		End Property

		Public ReadOnly Property NovaDataPrimeiroJuros_Cjmv() As JoinCondition
			Get
												
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NovaDataPrimeiroJuros_Cjmv) Then
					Return Me._clause.JoinConditions(ColumnNames.NovaDataPrimeiroJuros_Cjmv)
				Else

					Dim jc As JoinCondition = New JoinCondition(ColumnNames.NovaDataPrimeiroJuros_Cjmv, Parameters.NovaDataPrimeiroJuros_Cjmv, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "ConfigPrimeiroJurosManutenVendaAuto")
                    Me._clause.AddJoinCondition(jc)
					Return jc
				End If
			 End Get
		End Property


		Private _clause as JoinParameter
    End Class
	
	
		''' <summary>
		''' This cache spans only one JoinClause, and JoinsProxy builds a new JoinClause on every
		''' indexer call. Across calls, duplicates are avoided by the ContainsKey check in
		''' TearOffJoinParameter.
		''' </summary>
		Public ReadOnly Property Num_cjmv() As JoinCondition
			Get
				If _Num_cjmv_J Is Nothing Then
					_Num_cjmv_J = TearOff.Num_Cjmv
				End If
				Return _Num_cjmv_J
			End Get
		End Property

		Public ReadOnly Property NumMva_cjmv() As JoinCondition
			Get
				If _NumMva_cjmv_J Is Nothing Then
					_NumMva_cjmv_J = TearOff.NumMva_Cjmv
				End If
				Return _NumMva_cjmv_J
			End Get
		End Property

		Public ReadOnly Property Empresa_cjmv() As JoinCondition
			Get
				If _Empresa_cjmv_J Is Nothing Then
					_Empresa_cjmv_J = TearOff.Empresa_Cjmv
				End If
				Return _Empresa_cjmv_J
			End Get
		End Property

		Public ReadOnly Property Obra_cjmv() As JoinCondition
			Get
				If _Obra_cjmv_J Is Nothing Then
					_Obra_cjmv_J = TearOff.Obra_Cjmv
				End If
				Return _Obra_cjmv_J
			End Get
		End Property

		Public ReadOnly Property NumObe_cjmv() As JoinCondition
			Get
				If _NumObe_cjmv_J Is Nothing Then
					_NumObe_cjmv_J = TearOff.NumObe_Cjmv
				End If
				Return _NumObe_cjmv_J
			End Get
		End Property

		Public ReadOnly Property NovaDataPrimeiroJuros_cjmv() As JoinCondition
			Get
				If _NovaDataPrimeiroJuros_cjmv_J Is Nothing Then
					_NovaDataPrimeiroJuros_cjmv_J = TearOff.NovaDataPrimeiroJuros_Cjmv
				End If
				Return _NovaDataPrimeiroJuros_cjmv_J
			End Get
		End Property


		Private _Num_cjmv_J As JoinCondition = Nothing
		Private _NumMva_cjmv_J As JoinCondition = Nothing
		Private _Empresa_cjmv_J As JoinCondition = Nothing
		Private _Obra_cjmv_J As JoinCondition = Nothing
		Private _NumObe_cjmv_J As JoinCondition = Nothing
		Private _NovaDataPrimeiroJuros_cjmv_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
    End Class

        ''' <summary>
        ''' The indexer returns Nothing for an unknown alias, so callers must check the result
        ''' before use. A known alias yields a new JoinClause wrapper on each call.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(false)> _
    Public class JoinsProxy
        Inherits DAL.DynamicQuery.ListJoinsParameter

			Public Default ReadOnly Property [Item](ByVal JoinedAlias As String) As JoinClause
				Get
					If MyBase.Contains(JoinedAlias) Then
                        Return New JoinClause(MyBase.Item(JoinedAlias))
					Else
						Return Nothing
					End If
				End Get
			End Property
	End Class

End Class
