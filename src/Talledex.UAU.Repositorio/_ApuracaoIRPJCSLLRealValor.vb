' Maps one database table, named by QuerySource, onto a row-buffered entity built on
' SqlClientEntity. Typed properties read and write the current row, and their "s_" string twins
' turn empty text into database NULL. Rows are read through LoadAll or LoadByPrimaryKey. The base
' class asks GetInsertCommand, GetUpdateCommand and GetDeleteCommand for ADO commands whose
' positional "?" markers depend on the parameter order set in CreateParameters. The info-based
' methods (AddNew, Insert, Alter, Delete, GetInfoData) move values between an
' ApuracaoIRPJCSLLRealValorInfo object and the buffer, and nested Where, Aggregate and Join
' helpers register conditions on the shared Query object, caching one object per column until
' reset.
#Region "Includes"
Imports Talledex.UAU.DAL
Imports System.Text
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB
#End Region

''' <summary>
''' Declared MustInherit, so it is used through a derived class. Every member works either on the
''' rows held by the SqlClientEntity base or on the single table whose name is in QuerySource.
''' </summary>
Public MustInherit Class _ApuracaoIRPJCSLLRealValor
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column; each typed property hands its slot to GetField together
	''' with the column name.
	''' </summary>
	Private fields as New MyFields()
    ''' <summary>
    ''' Created on first use of Where and then kept for the entity's lifetime; WhereClauseReset
    ''' empties its caches instead of replacing it.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on first use of Aggregate and kept afterwards; AggregateClauseReset empties its
    ''' caches instead of replacing it.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created on first use of Joins, which is also the only moment it is handed to Query.SetJoins.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    
	Public Sub New()
		' QuerySource must be set here, before any load or command. LoadAll, LoadByPrimaryKey, the
		' INSERT and DELETE texts and every where parameter registered by WhereClause all use it
		' as the table name.
		Me.QuerySource = "ApuracaoIRPJCSLLRealValor"
	End Sub


		''' <summary>
		''' Only forwards to the base. The overload taking an info object, further down, decides
		''' between calling this and reusing a row that already has the same key.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub
			
		''' <summary>
		''' Selects every column of every row. parms stays Nothing because the text contains no
		''' parameter markers, and the Boolean returned is whatever LoadFromSql reports.
		''' </summary>
		Public Function LoadAll() As Boolean
    	
			Dim parms As ListDictionary = Nothing
    		
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, UAUADODB.CommandTypeEnum.adCmdText)
    		
		End Function

		''' <summary>
		''' Loads the row whose key equals Num_aicrv. The declaration text built by
		''' CriaDeclaracaoParametros from parms is placed before the SELECT, so the key value
		''' travels as a parameter instead of being written into the SQL text.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey( ByVal Num_aicrv As Integer) As Boolean

			Dim parms As ListDictionary = New ListDictionary()
            Dim sql As String = ""			
			parms.Add(Parameters.Num_aicrv,Num_aicrv)
			Dim parmDeclaration As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

			' sql is still empty here, so this text ends in "WHERE ". The condition comes from
			' GetWherePrimaryKey on the next line and is joined on in the return. Moving that
			' assignment above this line would put the condition into the text twice.
			parmDeclaration = parmDeclaration + "SELECT * FROM [" & Me.QuerySource & "] WHERE " + sql
			sql = GetWherePrimaryKey()

			' Final text is the declaration, then "SELECT * FROM [table] WHERE ", then the
			' primary-key condition, run as plain text with parms bound to it.
			Return MyBase.LoadFromSql(parmDeclaration + sql, parms, UAUADODB.CommandTypeEnum.adCmdText)

		End Function
        
        ''' <summary>
        ''' Cache for ColumnNamesCOM: created on the first call and returned unchanged on every call
        ''' after that.
        ''' </summary>
        Dim cx As ApuracaoIRPJCSLLRealValorColumnNames
        
        ''' <summary>
        ''' Gives COM callers one shared ApuracaoIRPJCSLLRealValorColumnNames per entity, through
        ''' which they can read the column-name constants that ColumnNames, hidden from COM, cannot
        ''' offer.
        ''' </summary>
        Public Function ColumnNamesCOM() As ApuracaoIRPJCSLLRealValorColumnNames
            If IsNothing (cx) Then
                cx = new ApuracaoIRPJCSLLRealValorColumnNames()
            End If
            Return cx
        End Function

		''' <summary>
		''' Key column of the current row, read and written through GetInteger and SetInteger.
		''' GetIdentityField names this column, and GetInsertCommand returns it as an output
		''' parameter, so a new row's value comes back from the INSERT.
		''' </summary>
		Public Overridable Property Num_aicrv As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.Num_aicrv, "Num_aicrv"))
			End Get
			Set
                MyBase.SetInteger(MyBase.GetField(fields.Num_aicrv, "Num_aicrv"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Integer column of the current row. Its parameter is the first one appended in
		''' CreateParameters, so it fills the first "?" of the INSERT text.
		''' </summary>
		Public Overridable Property NumAicr_aicrv As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumAicr_aicrv, "NumAicr_aicrv"))
			End Get
			Set
                MyBase.SetInteger(MyBase.GetField(fields.NumAicr_aicrv, "NumAicr_aicrv"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Short column matching the SmallInt parameter; only values from -32768 to 32767 fit in
		''' the property type. It fills the second "?" of the INSERT.
		''' </summary>
		Public Overridable Property Empresa_aicrv As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.Empresa_aicrv, "Empresa_aicrv"))
			End Get
			Set
                MyBase.SetShort(MyBase.GetField(fields.Empresa_aicrv, "Empresa_aicrv"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Double column read with GetDouble. This one and the six Val properties below share the
		''' same shape and differ only in the Field slot and column name; this one fills the third
		''' "?" of the INSERT.
		''' </summary>
		Public Overridable Property ValResultado_aicrv As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValResultado_aicrv, "ValResultado_aicrv"))
			End Get
			Set
                MyBase.SetDouble(MyBase.GetField(fields.ValResultado_aicrv, "ValResultado_aicrv"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Double column of the current row; fourth "?" of the INSERT, following CreateParameters
		''' order.
		''' </summary>
		Public Overridable Property ValAdicoesIRPJ_aicrv As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValAdicoesIRPJ_aicrv, "ValAdicoesIRPJ_aicrv"))
			End Get
			Set
                MyBase.SetDouble(MyBase.GetField(fields.ValAdicoesIRPJ_aicrv, "ValAdicoesIRPJ_aicrv"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Double column of the current row; fifth "?" of the INSERT.
		''' </summary>
		Public Overridable Property ValAdicoesCSLL_aicrv As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValAdicoesCSLL_aicrv, "ValAdicoesCSLL_aicrv"))
			End Get
			Set
                MyBase.SetDouble(MyBase.GetField(fields.ValAdicoesCSLL_aicrv, "ValAdicoesCSLL_aicrv"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Double column of the current row; sixth "?" of the INSERT.
		''' </summary>
		Public Overridable Property ValExclusoesIRPJ_aicrv As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValExclusoesIRPJ_aicrv, "ValExclusoesIRPJ_aicrv"))
			End Get
			Set
                MyBase.SetDouble(MyBase.GetField(fields.ValExclusoesIRPJ_aicrv, "ValExclusoesIRPJ_aicrv"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Double column of the current row; seventh "?" of the INSERT.
		''' </summary>
		Public Overridable Property ValExclusoesCSLL_aicrv As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValExclusoesCSLL_aicrv, "ValExclusoesCSLL_aicrv"))
			End Get
			Set
                MyBase.SetDouble(MyBase.GetField(fields.ValExclusoesCSLL_aicrv, "ValExclusoesCSLL_aicrv"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Double column of the current row; eighth "?" of the INSERT.
		''' </summary>
		Public Overridable Property ValCreditoIRRF_aicrv As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValCreditoIRRF_aicrv, "ValCreditoIRRF_aicrv"))
			End Get
			Set
                MyBase.SetDouble(MyBase.GetField(fields.ValCreditoIRRF_aicrv, "ValCreditoIRRF_aicrv"), Value)
			End Set
		End Property
		
		''' <summary>
		''' Double column of the current row; ninth and last data "?" of the INSERT, before the one
		''' that receives the identity.
		''' </summary>
		Public Overridable Property ValCreditoCSLL_aicrv As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValCreditoCSLL_aicrv, "ValCreditoCSLL_aicrv"))
			End Get
			Set
                MyBase.SetDouble(MyBase.GetField(fields.ValCreditoCSLL_aicrv, "ValCreditoCSLL_aicrv"), Value)
			End Set
		End Property
		

		''' <summary>
		''' String view of the key. The getter returns "" for a NULL column instead of calling
		''' GetIntegerAsString, so callers can tell NULL apart from a stored zero. The setter stores
		''' NULL for empty text and otherwise converts with SetIntegerAsString.
		''' </summary>
		Public Overridable Property s_Num_aicrv As String
			Get
				If Me.IsColumnNull("Num_aicrv") Then
                    Return String.Empty
				Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_aicrv, "Num_aicrv"))
				End If
			End Get
			Set
				' VB string "=" treats Nothing as equal to String.Empty, so assigning Nothing also
				' makes the column NULL.
				If String.Empty = value Then
                    Me.SetColumnNull("Num_aicrv")
                Else
                    ' The converted value goes through the typed Num_aicrv setter, so both views
                    ' write the same Field.
                    Me.Num_aicrv = MyBase.SetIntegerAsString(Value)
                End If
			End Set
		End Property

		''' <summary>
		''' Same NULL-as-empty rule as s_Num_aicrv. Example: assigning "" calls SetColumnNull;
		''' assigning "7" passes through SetIntegerAsString and then the NumAicr_aicrv setter.
		''' </summary>
		Public Overridable Property s_NumAicr_aicrv As String
			Get
				If Me.IsColumnNull("NumAicr_aicrv") Then
                    Return String.Empty
				Else
                    Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumAicr_aicrv, "NumAicr_aicrv"))
				End If
			End Get
			Set
				' Empty text or Nothing both match here and become NULL.
				If String.Empty = value Then
                    Me.SetColumnNull("NumAicr_aicrv")
                Else
                    Me.NumAicr_aicrv = MyBase.SetIntegerAsString(Value)
                End If
			End Set
		End Property

		''' <summary>
		''' Same NULL-as-empty rule; non-empty text is converted by SetShortAsString before reaching
		''' the Short property, so it has to hold a value that fits in a Short.
		''' </summary>
		Public Overridable Property s_Empresa_aicrv As String
			Get
				If Me.IsColumnNull("Empresa_aicrv") Then
                    Return String.Empty
				Else
                    Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_aicrv, "Empresa_aicrv"))
				End If
			End Get
			Set
				' Empty text or Nothing both match here and become NULL.
				If String.Empty = value Then
                    Me.SetColumnNull("Empresa_aicrv")
                Else
                    Me.Empresa_aicrv = MyBase.SetShortAsString(Value)
                End If
			End Set
		End Property

		''' <summary>
		''' Same NULL-as-empty rule for a Double column, formatted by GetDoubleAsString and parsed
		''' by SetDoubleAsString.
		''' </summary>
		Public Overridable Property s_ValResultado_aicrv As String
			Get
				If Me.IsColumnNull("ValResultado_aicrv") Then
                    Return String.Empty
				Else
                    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValResultado_aicrv, "ValResultado_aicrv"))
				End If
			End Get
			Set
				' Empty text or Nothing both match here and become NULL.
				If String.Empty = value Then
                    Me.SetColumnNull("ValResultado_aicrv")
                Else
                    Me.ValResultado_aicrv = MyBase.SetDoubleAsString(Value)
                End If
			End Set
		End Property

		''' <summary>
		''' Same NULL-as-empty rule for a Double column.
		''' </summary>
		Public Overridable Property s_ValAdicoesIRPJ_aicrv As String
			Get
				If Me.IsColumnNull("ValAdicoesIRPJ_aicrv") Then
                    Return String.Empty
				Else
                    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValAdicoesIRPJ_aicrv, "ValAdicoesIRPJ_aicrv"))
				End If
			End Get
			Set
				If String.Empty = value Then
                    Me.SetColumnNull("ValAdicoesIRPJ_aicrv")
                Else
                    Me.ValAdicoesIRPJ_aicrv = MyBase.SetDoubleAsString(Value)
                End If
			End Set
		End Property

		''' <summary>
		''' Same NULL-as-empty rule for a Double column.
		''' </summary>
		Public Overridable Property s_ValAdicoesCSLL_aicrv As String
			Get
				If Me.IsColumnNull("ValAdicoesCSLL_aicrv") Then
                    Return String.Empty
				Else
                    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValAdicoesCSLL_aicrv, "ValAdicoesCSLL_aicrv"))
				End If
			End Get
			Set
				If String.Empty = value Then
                    Me.SetColumnNull("ValAdicoesCSLL_aicrv")
                Else
                    Me.ValAdicoesCSLL_aicrv = MyBase.SetDoubleAsString(Value)
                End If
			End Set
		End Property

		''' <summary>
		''' Same NULL-as-empty rule for a Double column.
		''' </summary>
		Public Overridable Property s_ValExclusoesIRPJ_aicrv As String
			Get
				If Me.IsColumnNull("ValExclusoesIRPJ_aicrv") Then
                    Return String.Empty
				Else
                    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValExclusoesIRPJ_aicrv, "ValExclusoesIRPJ_aicrv"))
				End If
			End Get
			Set
				If String.Empty = value Then
                    Me.SetColumnNull("ValExclusoesIRPJ_aicrv")
                Else
                    Me.ValExclusoesIRPJ_aicrv = MyBase.SetDoubleAsString(Value)
                End If
			End Set
		End Property

		''' <summary>
		''' Same NULL-as-empty rule for a Double column.
		''' </summary>
		Public Overridable Property s_ValExclusoesCSLL_aicrv As String
			Get
				If Me.IsColumnNull("ValExclusoesCSLL_aicrv") Then
                    Return String.Empty
				Else
                    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValExclusoesCSLL_aicrv, "ValExclusoesCSLL_aicrv"))
				End If
			End Get
			Set
				If String.Empty = value Then
                    Me.SetColumnNull("ValExclusoesCSLL_aicrv")
                Else
                    Me.ValExclusoesCSLL_aicrv = MyBase.SetDoubleAsString(Value)
                End If
			End Set
		End Property

		''' <summary>
		''' Same NULL-as-empty rule for a Double column.
		''' </summary>
		Public Overridable Property s_ValCreditoIRRF_aicrv As String
			Get
				If Me.IsColumnNull("ValCreditoIRRF_aicrv") Then
                    Return String.Empty
				Else
                    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValCreditoIRRF_aicrv, "ValCreditoIRRF_aicrv"))
				End If
			End Get
			Set
				If String.Empty = value Then
                    Me.SetColumnNull("ValCreditoIRRF_aicrv")
                Else
                    Me.ValCreditoIRRF_aicrv = MyBase.SetDoubleAsString(Value)
                End If
			End Set
		End Property

		''' <summary>
		''' Same NULL-as-empty rule for a Double column.
		''' </summary>
		Public Overridable Property s_ValCreditoCSLL_aicrv As String
			Get
				If Me.IsColumnNull("ValCreditoCSLL_aicrv") Then
                    Return String.Empty
				Else
                    Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValCreditoCSLL_aicrv, "ValCreditoCSLL_aicrv"))
				End If
			End Get
			Set
				If String.Empty = value Then
                    Me.SetColumnNull("ValCreditoCSLL_aicrv")
                Else
                    Me.ValCreditoCSLL_aicrv = MyBase.SetDoubleAsString(Value)
                End If
			End Set
		End Property


		''' <summary>
		''' Built on first access and reused afterwards. Its per-column properties register
		''' conditions on this entity's Query, so every filter built through Where shares one query.
		''' </summary>
		Public ReadOnly Property Where() As WhereClause
			Get
				if _whereClause is Nothing then
					_whereClause = new WhereClause(Me)
				end if
				
				Return _whereClause
			End Get
		End Property
		
		''' <summary>
		''' Built on first access and reused afterwards; its per-column properties register
		''' aggregate parameters on this entity's Query.
		''' </summary>
		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				if _aggregateClause is Nothing then
                    _aggregateClause = New AggregateClause(Me)
				End If
				
				Return _aggregateClause
			End Get
		End Property

		' GETINSERTCOMMAND
		Protected Overrides Function GetInsertCommand() As UAUADODB.Command

			' Produces "INSERT INTO [table] (cols) VALUES (?,...) SELECT ? = SCOPE_IDENTITY()", so
			' the insert and the read-back of the generated key run as one command.
			Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
			Dim strInsert As New StringBuilder()
			Dim strValues As New StringBuilder()
			
            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			
			' CreateParameters appends the nine data parameters and then Num_aicrv last. The loop
			' below writes one "?" for each of the nine, and the tenth "?" in the SELECT lines up
			' with Num_aicrv, because ADO binds "?" markers by position.
			Me.CreateParameters(cmd)
				
			Dim p As UAUADODB.Parameter
			Dim pi As UAUADODB.Parameter
			For Each p  In cmd.Parameters 
				' The key is left out of the column list because the table assigns it; it appears
				' only as the output target of the SELECT.
				If p.Name <> _ApuracaoIRPJCSLLRealValor.Parameters.Num_aicrv.Name Then
					strInsert.Append("[")
					' Column names come from the parameter names with "@" removed; for example
					' "@Empresa_aicrv" becomes "[Empresa_aicrv],".
					strInsert.Append(p.Name.Replace("@", ""))
					strInsert.Append("],")
					strValues.Append("?,")
				End If
			Next

			pi = New ParameterClass()
            ' Looks up the key parameter by name in the collection CreateParameters just filled.
            pi = cmd.Parameters(_ApuracaoIRPJCSLLRealValor.Parameters.Num_aicrv.Name)
            ' Output direction lets the value assigned by "SELECT ? = SCOPE_IDENTITY()" come back
            ' in this parameter once the command has run.
            pi.Direction = ParameterDirectionEnum.adParamOutput

			
			' ToString(0, Length - 1) drops the trailing comma from each list: nine columns give
			' "?,?,?,?,?,?,?,?,?", and argument {3} adds the tenth "?". SCOPE_IDENTITY returns the
			' identity created in the current scope, so rows that triggers insert into other
			' tables do not change it.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " + " SELECT {3} = SCOPE_IDENTITY() " + " ", New Object() {Me.QuerySource, strInsert.ToString(0, strInsert.Length - 1), strValues.ToString(0, strValues.Length - 1), "?"})
			Return cmd

		End Function

		' GETUPDATECOMMAND
		Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

			' The UPDATE uses the same ten parameters in the same order as the INSERT, key last.
			Dim cmd As  UAUADODB.Command = New UAUADODB.CommandClass()
            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

			Me.CreateParameters(cmd)

			' GetSQLUpdate builds the statement from the collection just filled, so it sees the
			' nine data parameters followed by Num_aicrv.
			cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

			Return cmd

		End Function

		' GETDELETECOMMAND
		Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

            Dim strWhere As New System.Text.StringBuilder()
            ' The DELETE needs only the key, so it is the one parameter appended.
            Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
            cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
            cmd.Parameters.Append(_ApuracaoIRPJCSLLRealValor.Parameters.Num_aicrv)
            ' CriaDeclaracaoParametros turns this one-parameter command into the declaration
            ' prefix, and the DELETE text is then appended after it.
            cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)


            ' The condition comes from GetWherePrimaryKey, the same source LoadByPrimaryKey uses,
            ' so loading and deleting select a row the same way.
            cmd.CommandText += "DELETE FROM [" & Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

            Return cmd
					
		End Function

		' CREATEPARAMETERS
		Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)		
		
			' The order of these calls fixes the order of the "?" markers in both INSERT and
			' UPDATE; moving a line changes which value binds to which column.
			cmd.Parameters.Append(_ApuracaoIRPJCSLLRealValor.Parameters.NumAicr_aicrv)
			cmd.Parameters.Append(_ApuracaoIRPJCSLLRealValor.Parameters.Empresa_aicrv)
			cmd.Parameters.Append(_ApuracaoIRPJCSLLRealValor.Parameters.ValResultado_aicrv)
			cmd.Parameters.Append(_ApuracaoIRPJCSLLRealValor.Parameters.ValAdicoesIRPJ_aicrv)
			cmd.Parameters.Append(_ApuracaoIRPJCSLLRealValor.Parameters.ValAdicoesCSLL_aicrv)
			cmd.Parameters.Append(_ApuracaoIRPJCSLLRealValor.Parameters.ValExclusoesIRPJ_aicrv)
			cmd.Parameters.Append(_ApuracaoIRPJCSLLRealValor.Parameters.ValExclusoesCSLL_aicrv)
			cmd.Parameters.Append(_ApuracaoIRPJCSLLRealValor.Parameters.ValCreditoIRRF_aicrv)
			cmd.Parameters.Append(_ApuracaoIRPJCSLLRealValor.Parameters.ValCreditoCSLL_aicrv)
			' Must stay last: GetInsertCommand relies on it matching the "?" after SCOPE_IDENTITY.
			cmd.Parameters.Append(_ApuracaoIRPJCSLLRealValor.Parameters.Num_aicrv)
		End Sub           		
		
		' GETPRIMARYKEYFIELDS
		Protected Overrides Function GetPrimaryKeyFields() As String()
			' The key has a single column, so a lookup or delete by key needs just one value.
			Return New String() { "Num_aicrv"}
		End Function

		' GETIDENTITYFIELD
		Protected Overrides Function GetIdentityField() As String
			' Identity column that GetInsertCommand leaves out of the column list and reads back
			' afterwards.
			Return "Num_aicrv"
		End Function
		
		''' <summary>
		''' Positions the cursor on the zero-based row Index by calling Rewind and then stepping
		''' forward. Index 0 or below stays where Rewind leaves it; Index at or past RowCount steps
		''' RowCount - 1 times and ends on the last row. Example: with 5 rows, Index 2 makes two
		''' MoveNext calls and lands on the third row, while Index 9 makes four and ends on the
		''' fifth.
		''' </summary>
		Public Sub Item(ByVal Index As Integer)
			Dim i As Integer
			' With zero rows, every Index of 0 or more lands in this branch; the loop "0 To -2"
			' then runs no steps, so the cursor stays where Rewind put it.
			If Index >= MyBase.RowCount Then
				MyBase.Rewind()
				For i = 0 To MyBase.RowCount - 2
					MyBase.MoveNext()
				Next
			Elseif Index <= 0 then
				MyBase.Rewind()
			Else
				MyBase.Rewind()
				For i = 0 To Index - 1
					MyBase.MoveNext()
				Next
			End If
		End Sub

	''' <summary>
	''' SetJoins is called only when the proxy is first built, so Query keeps one proxy for the
	''' entity and later calls return that same object.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins is Nothing Then
				_joins = new JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If

			Return _joins	
		End Get
	End Property
		
	''' <summary>
	''' Runs the not-null checks. A bare Throw in the handler rethrows the same exception with its
	''' original stack trace.
	''' </summary>
	Private sub ValidaDados(objApuracaoIRPJCSLLRealValorInfo As ApuracaoIRPJCSLLRealValorInfo)
		Try
			ValidaDadosNotNull(objApuracaoIRPJCSLLRealValorInfo)
		Catch ex as Exception
			Throw
		End Try
	End Sub
	
	Private sub ValidaDELETE(Num_aicrv As Integer)		
	End Sub

	''' <summary>
	''' Collects messages in strErrosNotNull and raises them together, so a caller sees every
	''' problem in one exception instead of only the first.
	''' </summary>
	Private sub ValidaDadosNotNull(objApuracaoIRPJCSLLRealValorInfo As ApuracaoIRPJCSLLRealValorInfo)
		Dim strErrosNotNull As string = ""
		Try
			' Non-empty text becomes an ExceptionValoresInvalidos carrying the collected messages,
			' with "" as its first argument; empty text means nothing was found.
			If Not strErrosNotNull.Equals("") Then
				Throw New ExceptionValoresInvalidos("", strErrosNotNull)
			End If
		Catch ex as Exception
			Throw
		End Try
	End Sub
		
	#Region "Métodos Adicionados"
	''' <summary>
	''' Writes the info values into the buffer, either into the row with the same key or into a new
	''' row. Nothing reaches the database until the base class saves.
	''' </summary>
	Public Overloads Sub AddNew(objApuracaoIRPJCSLLRealValorInfo As ApuracaoIRPJCSLLRealValorInfo) 

		Try
			ValidaDados(objApuracaoIRPJCSLLRealValorInfo)
            ' With an empty buffer there is nothing to search, so a new row is added directly.
            If Not (MyBase.RowCount = 0) Then
                ' FindByPrimaryKey positions on the buffered row whose key matches the info. If
                ' the view is at EOF afterwards, no row matched and one is appended; otherwise the
                ' found row stays current and the assignments below overwrite it.
                MyBase.FindByPrimaryKey(objApuracaoIRPJCSLLRealValorInfo)
                If (DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
			' Num_aicrv is not copied from the info. GetIdentityField marks it as the identity
			' column, and GetInsertCommand reads its value back after the insert.
			Me.NumAicr_aicrv = objApuracaoIRPJCSLLRealValorInfo.NumAicr_aicrv
			Me.Empresa_aicrv = objApuracaoIRPJCSLLRealValorInfo.Empresa_aicrv
			Me.ValResultado_aicrv = objApuracaoIRPJCSLLRealValorInfo.ValResultado_aicrv
			Me.ValAdicoesIRPJ_aicrv = objApuracaoIRPJCSLLRealValorInfo.ValAdicoesIRPJ_aicrv
			Me.ValAdicoesCSLL_aicrv = objApuracaoIRPJCSLLRealValorInfo.ValAdicoesCSLL_aicrv
			Me.ValExclusoesIRPJ_aicrv = objApuracaoIRPJCSLLRealValorInfo.ValExclusoesIRPJ_aicrv
			Me.ValExclusoesCSLL_aicrv = objApuracaoIRPJCSLLRealValorInfo.ValExclusoesCSLL_aicrv
			Me.ValCreditoIRRF_aicrv = objApuracaoIRPJCSLLRealValorInfo.ValCreditoIRRF_aicrv
			Me.ValCreditoCSLL_aicrv = objApuracaoIRPJCSLLRealValorInfo.ValCreditoCSLL_aicrv
		Catch ex as Exception
			Throw
		End Try
	End Sub  

	''' <summary>
	''' Validates and then hands the info to the base Insert. The returned number is whatever
	''' Num_aicrv the info holds once that call returns.
	''' </summary>
	Public Function Insert(objApuracaoIRPJCSLLRealValorInfo As ApuracaoIRPJCSLLRealValorInfo) As Integer
		Try
			ValidaDados(objApuracaoIRPJCSLLRealValorInfo)
			MyBase.Insert(objApuracaoIRPJCSLLRealValorInfo)
			Return objApuracaoIRPJCSLLRealValorInfo.Num_aicrv
		Catch ex as Exception
			Throw
		End Try
	End Function  

	''' <summary>
	''' Validates and then passes the info to the base Alter; the buffered rows are not touched
	''' here.
	''' </summary>
	Public Sub Alter(objApuracaoIRPJCSLLRealValorInfo As ApuracaoIRPJCSLLRealValorInfo)
		Try
			ValidaDados(objApuracaoIRPJCSLLRealValorInfo)
			MyBase.Alter(objApuracaoIRPJCSLLRealValorInfo)
		Catch ex as Exception
			Throw
		End Try
	End Sub  

	''' <summary>
	''' Wraps the key in a new info object holding only Num_aicrv and calls the info overload, so
	''' both delete paths share one body.
	''' </summary>
	Public Sub Delete(Num_aicrv as Integer)
		Try
			ValidaDELETE(Num_aicrv)

			Dim objApuracaoIRPJCSLLRealValorInfo As New ApuracaoIRPJCSLLRealValorInfo()
			objApuracaoIRPJCSLLRealValorInfo.Num_aicrv = Num_aicrv
			Me.Delete(objApuracaoIRPJCSLLRealValorInfo)
		Catch ex as Exception
			Throw
		End Try
	End Sub  

	''' <summary>
	''' Deletes through the base and then removes the matching row from the in-memory buffer, so the
	''' view stops showing a row the database no longer has.
	''' </summary>
	Public Sub Delete(objApuracaoIRPJCSLLRealValorInfo As ApuracaoIRPJCSLLRealValorInfo)


		Dim objApuracaoIRPJCSLLRealValor as New ApuracaoIRPJCSLLRealValor()
        Try
			'então simulo que vou excluir para fazer as críticas
			ValidaDELETE(objApuracaoIRPJCSLLRealValorInfo.Num_aicrv)

			'aqui o registro é excluído.
			MyBase.Delete(objApuracaoIRPJCSLLRealValorInfo)
			' With an empty buffer there is nothing to remove locally, so the search below is
			' skipped.
			If Not (MyBase.RowCount = 0) Then

				' Saves cursor position and filter before FindByPrimaryKey moves the cursor;
				' RestaurarPosicaoFiltro at the end puts them back, so this pair must stay
				' balanced on this path.
				MyBase.ArmazenarPosicaoEFiltro()

				' A fresh info holding only the key keeps the search from depending on other
				' values in the caller's object.
				Dim objApuracaoIRPJCSLLRealValorInfoPesquisa As ApuracaoIRPJCSLLRealValorInfo = New ApuracaoIRPJCSLLRealValorInfo()
				objApuracaoIRPJCSLLRealValorInfoPesquisa.Num_aicrv = objApuracaoIRPJCSLLRealValorInfo.Num_aicrv
				MyBase.FindByPrimaryKey(objApuracaoIRPJCSLLRealValorInfoPesquisa)

				' EOF after the search means the row was not in the buffer, so there is nothing to
				' remove.
				If DefaultView.EOF = False Then
					' Deletes only the current row in the view, then accepts that change for the
					' current row alone, so the removal is committed in the buffer instead of
					' being left pending.
					DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If

				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch ex as Exception
			Throw
		End Try
	End Sub  
	
	Public Function GetInfoData() As ApuracaoIRPJCSLLRealValorInfo
		' Builds a new info object on each call, so later changes to the buffer do not reach an
		' info that has already been returned.
		Dim objApuracaoIRPJCSLLRealValor as ApuracaoIRPJCSLLRealValorInfo = new ApuracaoIRPJCSLLRealValorInfo()
 		' Fields are read unless there is no current row, that is EOF or BOF true; then the
 		' returned info keeps its default values.
 		If Not(DefaultView.EOF OrElse DefaultView.BOF) Then
			objApuracaoIRPJCSLLRealValor.Num_aicrv = Me.Num_aicrv
			objApuracaoIRPJCSLLRealValor.NumAicr_aicrv = Me.NumAicr_aicrv
			objApuracaoIRPJCSLLRealValor.Empresa_aicrv = Me.Empresa_aicrv
			objApuracaoIRPJCSLLRealValor.ValResultado_aicrv = Me.ValResultado_aicrv
			objApuracaoIRPJCSLLRealValor.ValAdicoesIRPJ_aicrv = Me.ValAdicoesIRPJ_aicrv
			objApuracaoIRPJCSLLRealValor.ValAdicoesCSLL_aicrv = Me.ValAdicoesCSLL_aicrv
			objApuracaoIRPJCSLLRealValor.ValExclusoesIRPJ_aicrv = Me.ValExclusoesIRPJ_aicrv
			objApuracaoIRPJCSLLRealValor.ValExclusoesCSLL_aicrv = Me.ValExclusoesCSLL_aicrv
			objApuracaoIRPJCSLLRealValor.ValCreditoIRRF_aicrv = Me.ValCreditoIRRF_aicrv
			objApuracaoIRPJCSLLRealValor.ValCreditoCSLL_aicrv = Me.ValCreditoCSLL_aicrv
		End If
		Return objApuracaoIRPJCSLLRealValor
	End Function
	#End Region			

    ''' <summary>
    ''' Builds the ADO parameters used by commands, where clauses, aggregates and joins. Each getter
    ''' calls CriaADODBAParameter on every access instead of caching a Parameter, so every command
    ''' or clause asks for its own.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters 
        Public Shared ReadOnly Property Num_aicrv As Parameter 
            Get		
				' The name carries "@", which GetInsertCommand and AddJoinCondition strip to get
				' the column name. The integer parameters pass a SqlDbType and 0.
				Dim parm As Parameter = UAUADODBUtil.CriaADODBAParameter("@Num_aicrv", SqlDbType.Int, 0)
        		Return parm
        	End Get
		End Property

		Public Shared ReadOnly Property NumAicr_aicrv As Parameter 
            Get		
				Dim parm As Parameter = UAUADODBUtil.CriaADODBAParameter("@NumAicr_aicrv", SqlDbType.Int, 0)
        		Return parm
        	End Get
		End Property

		Public Shared ReadOnly Property Empresa_aicrv As Parameter 
            Get		
				' SmallInt matches the Short type of Empresa_aicrv.
				Dim parm As Parameter = UAUADODBUtil.CriaADODBAParameter("@Empresa_aicrv", SqlDbType.SmallInt, 0)
        		Return parm
        	End Get
		End Property

		Public Shared ReadOnly Property ValResultado_aicrv As Parameter 
            Get		
				' Each of the seven Double columns uses the UAUADODB.DataTypeEnum overload with 18
				' and 2, unlike the integer ones, which pass a SqlDbType.
				Dim parm As Parameter = UAUADODBUtil.CriaADODBAParameter("@ValResultado_aicrv", UAUADODB.DataTypeEnum.adDouble, 18, 2)
        		Return parm
        	End Get
		End Property

		Public Shared ReadOnly Property ValAdicoesIRPJ_aicrv As Parameter 
            Get		
				Dim parm As Parameter = UAUADODBUtil.CriaADODBAParameter("@ValAdicoesIRPJ_aicrv", UAUADODB.DataTypeEnum.adDouble, 18, 2)
        		Return parm
        	End Get
		End Property

		Public Shared ReadOnly Property ValAdicoesCSLL_aicrv As Parameter 
            Get		
				Dim parm As Parameter = UAUADODBUtil.CriaADODBAParameter("@ValAdicoesCSLL_aicrv", UAUADODB.DataTypeEnum.adDouble, 18, 2)
        		Return parm
        	End Get
		End Property

		Public Shared ReadOnly Property ValExclusoesIRPJ_aicrv As Parameter 
            Get		
				Dim parm As Parameter = UAUADODBUtil.CriaADODBAParameter("@ValExclusoesIRPJ_aicrv", UAUADODB.DataTypeEnum.adDouble, 18, 2)
        		Return parm
        	End Get
		End Property

		Public Shared ReadOnly Property ValExclusoesCSLL_aicrv As Parameter 
            Get		
				Dim parm As Parameter = UAUADODBUtil.CriaADODBAParameter("@ValExclusoesCSLL_aicrv", UAUADODB.DataTypeEnum.adDouble, 18, 2)
        		Return parm
        	End Get
		End Property

		Public Shared ReadOnly Property ValCreditoIRRF_aicrv As Parameter 
            Get		
				Dim parm As Parameter = UAUADODBUtil.CriaADODBAParameter("@ValCreditoIRRF_aicrv", UAUADODB.DataTypeEnum.adDouble, 18, 2)
        		Return parm
        	End Get
		End Property

		Public Shared ReadOnly Property ValCreditoCSLL_aicrv As Parameter 
            Get		
				Dim parm As Parameter = UAUADODBUtil.CriaADODBAParameter("@ValCreditoCSLL_aicrv", UAUADODB.DataTypeEnum.adDouble, 18, 2)
        		Return parm
        	End Get
		End Property

	End Class

    ''' <summary>
    ''' ComClass exposes this wrapper to COM. Each property simply returns a constant from
    ''' ColumnNames, which is marked ComVisible(False) and so cannot be reached from COM directly.
    ''' </summary>
    <ComClass()> _
    Public Class ApuracaoIRPJCSLLRealValorColumnNames
    		
		Public ReadOnly Property Num_aicrv() As String
			Get
			    Return ColumnNames.Num_aicrv				
			End Get
		End Property
		
		Public ReadOnly Property NumAicr_aicrv() As String
			Get
			    Return ColumnNames.NumAicr_aicrv				
			End Get
		End Property
		
		Public ReadOnly Property Empresa_aicrv() As String
			Get
			    Return ColumnNames.Empresa_aicrv				
			End Get
		End Property
		
		Public ReadOnly Property ValResultado_aicrv() As String
			Get
			    Return ColumnNames.ValResultado_aicrv				
			End Get
		End Property
		
		Public ReadOnly Property ValAdicoesIRPJ_aicrv() As String
			Get
			    Return ColumnNames.ValAdicoesIRPJ_aicrv				
			End Get
		End Property
		
		Public ReadOnly Property ValAdicoesCSLL_aicrv() As String
			Get
			    Return ColumnNames.ValAdicoesCSLL_aicrv				
			End Get
		End Property
		
		Public ReadOnly Property ValExclusoesIRPJ_aicrv() As String
			Get
			    Return ColumnNames.ValExclusoesIRPJ_aicrv				
			End Get
		End Property
		
		Public ReadOnly Property ValExclusoesCSLL_aicrv() As String
			Get
			    Return ColumnNames.ValExclusoesCSLL_aicrv				
			End Get
		End Property
		
		Public ReadOnly Property ValCreditoIRRF_aicrv() As String
			Get
			    Return ColumnNames.ValCreditoIRRF_aicrv				
			End Get
		End Property
		
		Public ReadOnly Property ValCreditoCSLL_aicrv() As String
			Get
			    Return ColumnNames.ValCreditoCSLL_aicrv				
			End Get
		End Property
		

	End Class
	
    ''' <summary>
    ''' These constants name the columns for the typed properties, for WhereParameter and
    ''' AggregateParameter, and as the lookup keys in TearOffJoinParameter.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
		
		Public Const Num_aicrv As String = "Num_aicrv"
		Public Const NumAicr_aicrv As String = "NumAicr_aicrv"
		Public Const Empresa_aicrv As String = "Empresa_aicrv"
		Public Const ValResultado_aicrv As String = "ValResultado_aicrv"
		Public Const ValAdicoesIRPJ_aicrv As String = "ValAdicoesIRPJ_aicrv"
		Public Const ValAdicoesCSLL_aicrv As String = "ValAdicoesCSLL_aicrv"
		Public Const ValExclusoesIRPJ_aicrv As String = "ValExclusoesIRPJ_aicrv"
		Public Const ValExclusoesCSLL_aicrv As String = "ValExclusoesCSLL_aicrv"
		Public Const ValCreditoIRRF_aicrv As String = "ValCreditoIRRF_aicrv"
		Public Const ValCreditoCSLL_aicrv As String = "ValCreditoCSLL_aicrv"
	End Class

    ''' <summary>
    ''' Private holder of the Field slots; only the typed properties of the outer class pass them to
    ''' GetField.
    ''' </summary>
    Private class MyFields

		Public Property Num_aicrv As Field 
			Get
				Return _Num_aicrv
			End Get
			Set
				_Num_aicrv = value
			End Set		
		End Property

		Public Property NumAicr_aicrv As Field 
			Get
				Return _NumAicr_aicrv
			End Get
			Set
				_NumAicr_aicrv = value
			End Set		
		End Property

		Public Property Empresa_aicrv As Field 
			Get
				Return _Empresa_aicrv
			End Get
			Set
				_Empresa_aicrv = value
			End Set		
		End Property

		Public Property ValResultado_aicrv As Field 
			Get
				Return _ValResultado_aicrv
			End Get
			Set
				_ValResultado_aicrv = value
			End Set		
		End Property

		Public Property ValAdicoesIRPJ_aicrv As Field 
			Get
				Return _ValAdicoesIRPJ_aicrv
			End Get
			Set
				_ValAdicoesIRPJ_aicrv = value
			End Set		
		End Property

		Public Property ValAdicoesCSLL_aicrv As Field 
			Get
				Return _ValAdicoesCSLL_aicrv
			End Get
			Set
				_ValAdicoesCSLL_aicrv = value
			End Set		
		End Property

		Public Property ValExclusoesIRPJ_aicrv As Field 
			Get
				Return _ValExclusoesIRPJ_aicrv
			End Get
			Set
				_ValExclusoesIRPJ_aicrv = value
			End Set		
		End Property

		Public Property ValExclusoesCSLL_aicrv As Field 
			Get
				Return _ValExclusoesCSLL_aicrv
			End Get
			Set
				_ValExclusoesCSLL_aicrv = value
			End Set		
		End Property

		Public Property ValCreditoIRRF_aicrv As Field 
			Get
				Return _ValCreditoIRRF_aicrv
			End Get
			Set
				_ValCreditoIRRF_aicrv = value
			End Set		
		End Property

		Public Property ValCreditoCSLL_aicrv As Field 
			Get
				Return _ValCreditoCSLL_aicrv
			End Get
			Set
				_ValCreditoCSLL_aicrv = value
			End Set		
		End Property

		''' <summary>
		''' Each slot starts as Nothing; the class itself never fills them.
		''' </summary>
		Private _Num_aicrv As Field  
		Private _NumAicr_aicrv As Field  
		Private _Empresa_aicrv As Field  
		Private _ValResultado_aicrv As Field  
		Private _ValAdicoesIRPJ_aicrv As Field  
		Private _ValAdicoesCSLL_aicrv As Field  
		Private _ValExclusoesIRPJ_aicrv As Field  
		Private _ValExclusoesCSLL_aicrv As Field  
		Private _ValCreditoIRRF_aicrv As Field  
		Private _ValCreditoCSLL_aicrv As Field  
	End Class	

	#Region "Where Clause"
    ''' <summary>
    ''' Per-column filters for the entity's query. Each property keeps the WhereParameter created on
    ''' first access, so repeated reads of, say, Where.Empresa_aicrv set values on one registered
    ''' condition instead of adding new ones.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
			' The entity gives access to both its Query, where conditions are registered, and its
			' QuerySource, the table those conditions are attached to.
			Me._entity = entity			
		End Sub
		
			''' <summary>
			''' Created once per WhereClause. Reading its properties directly adds a new condition
			''' on each read, which is how a second condition on the same column can be added next
			''' to the cached one.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffWhereParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

				#Region "Num_aicrv"
				''' <summary>
				''' First access creates and registers an EQUAL condition through TearOff; later
				''' accesses return that same object until WhereClauseReset.
				''' </summary>
				Public ReadOnly Property Num_aicrv() As WhereParameter
					Get
						If _Num_aicrv_W Is Nothing Then
							_Num_aicrv_W = TearOff.Num_aicrv
						End If
						Return _Num_aicrv_W
					End Get
				End Property

				#End Region	

				#Region "NumAicr_aicrv"
				Public ReadOnly Property NumAicr_aicrv() As WhereParameter
					Get
						If _NumAicr_aicrv_W Is Nothing Then
							_NumAicr_aicrv_W = TearOff.NumAicr_aicrv
						End If
						Return _NumAicr_aicrv_W
					End Get
				End Property

				#End Region	

				#Region "Empresa_aicrv"
				Public ReadOnly Property Empresa_aicrv() As WhereParameter
					Get
						If _Empresa_aicrv_W Is Nothing Then
							_Empresa_aicrv_W = TearOff.Empresa_aicrv
						End If
						Return _Empresa_aicrv_W
					End Get
				End Property

				#End Region	

				#Region "ValResultado_aicrv"
				Public ReadOnly Property ValResultado_aicrv() As WhereParameter
					Get
						If _ValResultado_aicrv_W Is Nothing Then
							_ValResultado_aicrv_W = TearOff.ValResultado_aicrv
						End If
						Return _ValResultado_aicrv_W
					End Get
				End Property

				#End Region	

				#Region "ValAdicoesIRPJ_aicrv"
				Public ReadOnly Property ValAdicoesIRPJ_aicrv() As WhereParameter
					Get
						If _ValAdicoesIRPJ_aicrv_W Is Nothing Then
							_ValAdicoesIRPJ_aicrv_W = TearOff.ValAdicoesIRPJ_aicrv
						End If
						Return _ValAdicoesIRPJ_aicrv_W
					End Get
				End Property

				#End Region	

				#Region "ValAdicoesCSLL_aicrv"
				Public ReadOnly Property ValAdicoesCSLL_aicrv() As WhereParameter
					Get
						If _ValAdicoesCSLL_aicrv_W Is Nothing Then
							_ValAdicoesCSLL_aicrv_W = TearOff.ValAdicoesCSLL_aicrv
						End If
						Return _ValAdicoesCSLL_aicrv_W
					End Get
				End Property

				#End Region	

				#Region "ValExclusoesIRPJ_aicrv"
				Public ReadOnly Property ValExclusoesIRPJ_aicrv() As WhereParameter
					Get
						If _ValExclusoesIRPJ_aicrv_W Is Nothing Then
							_ValExclusoesIRPJ_aicrv_W = TearOff.ValExclusoesIRPJ_aicrv
						End If
						Return _ValExclusoesIRPJ_aicrv_W
					End Get
				End Property

				#End Region	

				#Region "ValExclusoesCSLL_aicrv"
				Public ReadOnly Property ValExclusoesCSLL_aicrv() As WhereParameter
					Get
						If _ValExclusoesCSLL_aicrv_W Is Nothing Then
							_ValExclusoesCSLL_aicrv_W = TearOff.ValExclusoesCSLL_aicrv
						End If
						Return _ValExclusoesCSLL_aicrv_W
					End Get
				End Property

				#End Region	

				#Region "ValCreditoIRRF_aicrv"
				Public ReadOnly Property ValCreditoIRRF_aicrv() As WhereParameter
					Get
						If _ValCreditoIRRF_aicrv_W Is Nothing Then
							_ValCreditoIRRF_aicrv_W = TearOff.ValCreditoIRRF_aicrv
						End If
						Return _ValCreditoIRRF_aicrv_W
					End Get
				End Property

				#End Region	

				#Region "ValCreditoCSLL_aicrv"
				Public ReadOnly Property ValCreditoCSLL_aicrv() As WhereParameter
					Get
						If _ValCreditoCSLL_aicrv_W Is Nothing Then
							_ValCreditoCSLL_aicrv_W = TearOff.ValCreditoCSLL_aicrv
						End If
						Return _ValCreditoCSLL_aicrv_W
					End Get
				End Property

				#End Region	

		''' <summary>
		''' Clears every cached condition and also flushes the query's where parameters. Doing only
		''' one of the two would leave a cached object the query no longer knows, or a registered
		''' condition with no property pointing to it.
		''' </summary>
		Public Sub WhereClauseReset()
			_Num_aicrv_W = Nothing
			_NumAicr_aicrv_W = Nothing
			_Empresa_aicrv_W = Nothing
			_ValResultado_aicrv_W = Nothing
			_ValAdicoesIRPJ_aicrv_W = Nothing
			_ValAdicoesCSLL_aicrv_W = Nothing
			_ValExclusoesIRPJ_aicrv_W = Nothing
			_ValExclusoesCSLL_aicrv_W = Nothing
			_ValCreditoIRRF_aicrv_W = Nothing
			_ValCreditoCSLL_aicrv_W = Nothing
			' After this flush, the next access to a column property registers a fresh condition.
			_entity.Query.FlushWhereParameters()

		End Sub

		#Region "WhereParameter TearOff's"
		''' <summary>
		''' Factory whose every property read creates a new WhereParameter and registers it at once;
		''' it keeps nothing itself.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause			
			End Sub
		
				#Region "Num_aicrv"
				Public ReadOnly Property Num_aicrv() As WhereParameter
					Get
						' Defaults to EQUAL and binds a newly built parameter from Parameters; the
						' condition is registered under QuerySource as its table.
						dim where as WhereParameter = new WhereParameter(ColumnNames.Num_aicrv, Parameters.Num_aicrv, WhereParameter.Operand.EQUAL)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
					End Get
				End Property

				#End Region	

				#Region "NumAicr_aicrv"
				Public ReadOnly Property NumAicr_aicrv() As WhereParameter
					Get
						' Same pattern as Num_aicrv: a new EQUAL condition, registered on each
						' read.
						dim where as WhereParameter = new WhereParameter(ColumnNames.NumAicr_aicrv, Parameters.NumAicr_aicrv, WhereParameter.Operand.EQUAL)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
					End Get
				End Property

				#End Region	

				#Region "Empresa_aicrv"
				Public ReadOnly Property Empresa_aicrv() As WhereParameter
					Get
						' Same pattern; binds the SmallInt parameter for this column.
						dim where as WhereParameter = new WhereParameter(ColumnNames.Empresa_aicrv, Parameters.Empresa_aicrv, WhereParameter.Operand.EQUAL)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
					End Get
				End Property

				#End Region	

				#Region "ValResultado_aicrv"
				Public ReadOnly Property ValResultado_aicrv() As WhereParameter
					Get
						' Same pattern; binds one of the Double parameters.
						dim where as WhereParameter = new WhereParameter(ColumnNames.ValResultado_aicrv, Parameters.ValResultado_aicrv, WhereParameter.Operand.EQUAL)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
					End Get
				End Property

				#End Region	

				#Region "ValAdicoesIRPJ_aicrv"
				Public ReadOnly Property ValAdicoesIRPJ_aicrv() As WhereParameter
					Get
						dim where as WhereParameter = new WhereParameter(ColumnNames.ValAdicoesIRPJ_aicrv, Parameters.ValAdicoesIRPJ_aicrv, WhereParameter.Operand.EQUAL)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
					End Get
				End Property

				#End Region	

				#Region "ValAdicoesCSLL_aicrv"
				Public ReadOnly Property ValAdicoesCSLL_aicrv() As WhereParameter
					Get
						dim where as WhereParameter = new WhereParameter(ColumnNames.ValAdicoesCSLL_aicrv, Parameters.ValAdicoesCSLL_aicrv, WhereParameter.Operand.EQUAL)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
					End Get
				End Property

				#End Region	

				#Region "ValExclusoesIRPJ_aicrv"
				Public ReadOnly Property ValExclusoesIRPJ_aicrv() As WhereParameter
					Get
						dim where as WhereParameter = new WhereParameter(ColumnNames.ValExclusoesIRPJ_aicrv, Parameters.ValExclusoesIRPJ_aicrv, WhereParameter.Operand.EQUAL)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
					End Get
				End Property

				#End Region	

				#Region "ValExclusoesCSLL_aicrv"
				Public ReadOnly Property ValExclusoesCSLL_aicrv() As WhereParameter
					Get
						dim where as WhereParameter = new WhereParameter(ColumnNames.ValExclusoesCSLL_aicrv, Parameters.ValExclusoesCSLL_aicrv, WhereParameter.Operand.EQUAL)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
					End Get
				End Property

				#End Region	

				#Region "ValCreditoIRRF_aicrv"
				Public ReadOnly Property ValCreditoIRRF_aicrv() As WhereParameter
					Get
						dim where as WhereParameter = new WhereParameter(ColumnNames.ValCreditoIRRF_aicrv, Parameters.ValCreditoIRRF_aicrv, WhereParameter.Operand.EQUAL)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
					End Get
				End Property

				#End Region	

				#Region "ValCreditoCSLL_aicrv"
				Public ReadOnly Property ValCreditoCSLL_aicrv() As WhereParameter
					Get
						' Same pattern for the last Double column; this is the tenth and final
						' column factory.
						dim where as WhereParameter = new WhereParameter(ColumnNames.ValCreditoCSLL_aicrv, Parameters.ValCreditoCSLL_aicrv, WhereParameter.Operand.EQUAL)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                        Return where
					End Get
				End Property

				#End Region	


			''' <summary>
			''' The owning clause, used to reach the entity's Query and QuerySource.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

			''' <summary>
			''' Cached conditions, one per column; Nothing means the next property access registers
			''' a new one.
			''' </summary>
			Private _Num_aicrv_W As WhereParameter = Nothing
			Private _NumAicr_aicrv_W As WhereParameter = Nothing
			Private _Empresa_aicrv_W As WhereParameter = Nothing
			Private _ValResultado_aicrv_W As WhereParameter = Nothing
			Private _ValAdicoesIRPJ_aicrv_W As WhereParameter = Nothing
			Private _ValAdicoesCSLL_aicrv_W As WhereParameter = Nothing
			Private _ValExclusoesIRPJ_aicrv_W As WhereParameter = Nothing
			Private _ValExclusoesCSLL_aicrv_W As WhereParameter = Nothing
			Private _ValCreditoIRRF_aicrv_W As WhereParameter = Nothing
			Private _ValCreditoCSLL_aicrv_W As WhereParameter = Nothing

			''' <summary>
			''' Entity whose Query receives every condition this clause registers.
			''' </summary>
			Private _entity As BusinessEntity
			Private _tearOff As TearOffWhereParameter
    End Class
    #End Region		
	
    #Region "Aggregate Clause"
    ''' <summary>
    ''' Per-column aggregate parameters for the entity's query, cached on first access in the same
    ''' way as WhereClause caches conditions.
    ''' </summary>
    <ComVisible(False)> _
    Public class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created once per AggregateClause. Its properties register a new AggregateParameter on
		''' every read, without caching.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property	

				#Region "Num_aicrv"
				''' <summary>
				''' First access registers one AggregateParameter for the column through TearOff;
				''' later accesses return it until AggregateClauseReset.
				''' </summary>
				Public ReadOnly Property Num_aicrv() As AggregateParameter 
					Get
						If _Num_aicrv_W Is Nothing Then
							_Num_aicrv_W = TearOff.Num_aicrv
						End If
						Return _Num_aicrv_W
					End Get
				End Property

				#End Region	

				#Region "NumAicr_aicrv"
				Public ReadOnly Property NumAicr_aicrv() As AggregateParameter 
					Get
						If _NumAicr_aicrv_W Is Nothing Then
							_NumAicr_aicrv_W = TearOff.NumAicr_aicrv
						End If
						Return _NumAicr_aicrv_W
					End Get
				End Property

				#End Region	

				#Region "Empresa_aicrv"
				Public ReadOnly Property Empresa_aicrv() As AggregateParameter 
					Get
						If _Empresa_aicrv_W Is Nothing Then
							_Empresa_aicrv_W = TearOff.Empresa_aicrv
						End If
						Return _Empresa_aicrv_W
					End Get
				End Property

				#End Region	

				#Region "ValResultado_aicrv"
				Public ReadOnly Property ValResultado_aicrv() As AggregateParameter 
					Get
						If _ValResultado_aicrv_W Is Nothing Then
							_ValResultado_aicrv_W = TearOff.ValResultado_aicrv
						End If
						Return _ValResultado_aicrv_W
					End Get
				End Property

				#End Region	

				#Region "ValAdicoesIRPJ_aicrv"
				Public ReadOnly Property ValAdicoesIRPJ_aicrv() As AggregateParameter 
					Get
						If _ValAdicoesIRPJ_aicrv_W Is Nothing Then
							_ValAdicoesIRPJ_aicrv_W = TearOff.ValAdicoesIRPJ_aicrv
						End If
						Return _ValAdicoesIRPJ_aicrv_W
					End Get
				End Property

				#End Region	

				#Region "ValAdicoesCSLL_aicrv"
				Public ReadOnly Property ValAdicoesCSLL_aicrv() As AggregateParameter 
					Get
						If _ValAdicoesCSLL_aicrv_W Is Nothing Then
							_ValAdicoesCSLL_aicrv_W = TearOff.ValAdicoesCSLL_aicrv
						End If
						Return _ValAdicoesCSLL_aicrv_W
					End Get
				End Property

				#End Region	

				#Region "ValExclusoesIRPJ_aicrv"
				Public ReadOnly Property ValExclusoesIRPJ_aicrv() As AggregateParameter 
					Get
						If _ValExclusoesIRPJ_aicrv_W Is Nothing Then
							_ValExclusoesIRPJ_aicrv_W = TearOff.ValExclusoesIRPJ_aicrv
						End If
						Return _ValExclusoesIRPJ_aicrv_W
					End Get
				End Property

				#End Region	

				#Region "ValExclusoesCSLL_aicrv"
				Public ReadOnly Property ValExclusoesCSLL_aicrv() As AggregateParameter 
					Get
						If _ValExclusoesCSLL_aicrv_W Is Nothing Then
							_ValExclusoesCSLL_aicrv_W = TearOff.ValExclusoesCSLL_aicrv
						End If
						Return _ValExclusoesCSLL_aicrv_W
					End Get
				End Property

				#End Region	

				#Region "ValCreditoIRRF_aicrv"
				Public ReadOnly Property ValCreditoIRRF_aicrv() As AggregateParameter 
					Get
						If _ValCreditoIRRF_aicrv_W Is Nothing Then
							_ValCreditoIRRF_aicrv_W = TearOff.ValCreditoIRRF_aicrv
						End If
						Return _ValCreditoIRRF_aicrv_W
					End Get
				End Property

				#End Region	

				#Region "ValCreditoCSLL_aicrv"
				Public ReadOnly Property ValCreditoCSLL_aicrv() As AggregateParameter 
					Get
						If _ValCreditoCSLL_aicrv_W Is Nothing Then
							_ValCreditoCSLL_aicrv_W = TearOff.ValCreditoCSLL_aicrv
						End If
						Return _ValCreditoCSLL_aicrv_W
					End Get
				End Property

				#End Region	

		''' <summary>
		''' Clears every cached aggregate and flushes them from the query, so the next access starts
		''' a new aggregate list.
		''' </summary>
		Public Sub AggregateClauseReset()
			_Num_aicrv_W = Nothing
			_NumAicr_aicrv_W = Nothing
			_Empresa_aicrv_W = Nothing
			_ValResultado_aicrv_W = Nothing
			_ValAdicoesIRPJ_aicrv_W = Nothing
			_ValAdicoesCSLL_aicrv_W = Nothing
			_ValExclusoesIRPJ_aicrv_W = Nothing
			_ValExclusoesCSLL_aicrv_W = Nothing
			_ValCreditoIRRF_aicrv_W = Nothing
			_ValCreditoCSLL_aicrv_W = Nothing
			_entity.Query.FlushAggregateParameters()
		End Sub

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Factory whose property reads each create and register a new AggregateParameter.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause			
			End Sub
		
				#Region "Num_aicrv"
				Public ReadOnly Property Num_aicrv() As AggregateParameter
					Get
						' Unlike the where factory, AddAggregateParameter takes no table name,
						' only the parameter built from the column name and its Parameters entry.
						dim where as AggregateParameter = new AggregateParameter(ColumnNames.Num_aicrv, Parameters.Num_aicrv)
						Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
					End Get
				End Property

				#End Region	

				#Region "NumAicr_aicrv"
				Public ReadOnly Property NumAicr_aicrv() As AggregateParameter
					Get
						dim where as AggregateParameter = new AggregateParameter(ColumnNames.NumAicr_aicrv, Parameters.NumAicr_aicrv)
						Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
					End Get
				End Property

				#End Region	

				#Region "Empresa_aicrv"
				Public ReadOnly Property Empresa_aicrv() As AggregateParameter
					Get
						dim where as AggregateParameter = new AggregateParameter(ColumnNames.Empresa_aicrv, Parameters.Empresa_aicrv)
						Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
					End Get
				End Property

				#End Region	

				#Region "ValResultado_aicrv"
				Public ReadOnly Property ValResultado_aicrv() As AggregateParameter
					Get
						dim where as AggregateParameter = new AggregateParameter(ColumnNames.ValResultado_aicrv, Parameters.ValResultado_aicrv)
						Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
					End Get
				End Property

				#End Region	

				#Region "ValAdicoesIRPJ_aicrv"
				Public ReadOnly Property ValAdicoesIRPJ_aicrv() As AggregateParameter
					Get
						dim where as AggregateParameter = new AggregateParameter(ColumnNames.ValAdicoesIRPJ_aicrv, Parameters.ValAdicoesIRPJ_aicrv)
						Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
					End Get
				End Property

				#End Region	

				#Region "ValAdicoesCSLL_aicrv"
				Public ReadOnly Property ValAdicoesCSLL_aicrv() As AggregateParameter
					Get
						dim where as AggregateParameter = new AggregateParameter(ColumnNames.ValAdicoesCSLL_aicrv, Parameters.ValAdicoesCSLL_aicrv)
						Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
					End Get
				End Property

				#End Region	

				#Region "ValExclusoesIRPJ_aicrv"
				Public ReadOnly Property ValExclusoesIRPJ_aicrv() As AggregateParameter
					Get
						dim where as AggregateParameter = new AggregateParameter(ColumnNames.ValExclusoesIRPJ_aicrv, Parameters.ValExclusoesIRPJ_aicrv)
						Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
					End Get
				End Property

				#End Region	

				#Region "ValExclusoesCSLL_aicrv"
				Public ReadOnly Property ValExclusoesCSLL_aicrv() As AggregateParameter
					Get
						dim where as AggregateParameter = new AggregateParameter(ColumnNames.ValExclusoesCSLL_aicrv, Parameters.ValExclusoesCSLL_aicrv)
						Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
					End Get
				End Property

				#End Region	

				#Region "ValCreditoIRRF_aicrv"
				Public ReadOnly Property ValCreditoIRRF_aicrv() As AggregateParameter
					Get
						dim where as AggregateParameter = new AggregateParameter(ColumnNames.ValCreditoIRRF_aicrv, Parameters.ValCreditoIRRF_aicrv)
						Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
					End Get
				End Property

				#End Region	

				#Region "ValCreditoCSLL_aicrv"
				Public ReadOnly Property ValCreditoCSLL_aicrv() As AggregateParameter
					Get
						dim where as AggregateParameter = new AggregateParameter(ColumnNames.ValCreditoCSLL_aicrv, Parameters.ValCreditoCSLL_aicrv)
						Me._clause._entity.Query.AddAggregateParameter(where)
                        Return where
					End Get
				End Property

				#End Region	


			''' <summary>
			''' The owning clause, used to reach the entity's Query.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region	

			''' <summary>
			''' Cached aggregates, one per column; Nothing means the next access registers a new
			''' one.
			''' </summary>
			Private _Num_aicrv_W As AggregateParameter = Nothing
			Private _NumAicr_aicrv_W As AggregateParameter = Nothing
			Private _Empresa_aicrv_W As AggregateParameter = Nothing
			Private _ValResultado_aicrv_W As AggregateParameter = Nothing
			Private _ValAdicoesIRPJ_aicrv_W As AggregateParameter = Nothing
			Private _ValAdicoesCSLL_aicrv_W As AggregateParameter = Nothing
			Private _ValExclusoesIRPJ_aicrv_W As AggregateParameter = Nothing
			Private _ValExclusoesCSLL_aicrv_W As AggregateParameter = Nothing
			Private _ValCreditoIRRF_aicrv_W As AggregateParameter = Nothing
			Private _ValCreditoCSLL_aicrv_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class
    #End Region		

    #Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter, the joined table behind an alias, and adds typed access to the join
    ''' conditions on this entity's columns. State that must persist lives in the JoinParameter, not
    ''' in this wrapper.
    ''' </summary>
    <ComVisible(False)> _
    Public class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
			''' <summary>
			''' Created on first use and bound to the same JoinParameter as this clause.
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
		''' Forwards to the JoinParameter, so the column is added to what the joined table
		''' contributes to the result.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Clears the dictionary and the cached conditions together, so a cached JoinCondition
		''' cannot outlive its removal from the join.
		''' </summary>
		protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_aicrv_J = Nothing
			_NumAicr_aicrv_J = Nothing
			_Empresa_aicrv_J = Nothing
			_ValResultado_aicrv_J = Nothing
			_ValAdicoesIRPJ_aicrv_J = Nothing
			_ValAdicoesCSLL_aicrv_J = Nothing
			_ValExclusoesIRPJ_aicrv_J = Nothing
			_ValExclusoesCSLL_aicrv_J = Nothing
			_ValCreditoIRRF_aicrv_J = Nothing
			_ValCreditoCSLL_aicrv_J = Nothing
		End Sub
		
		''' <summary>
		''' Adds or returns the condition for one column, identified by a "from" column name.
		''' Calling it twice for the same name returns the first condition and ignores the second
		''' Operand.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ByVal ColumnParameter as Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.EQUAL) As JoinCondition
			Dim jc As JoinCondition
            Dim fromColumnName As String

            ' With no FromJoinClause the name is the bare column. Example:
            ' Parameters.Empresa_aicrv gives "Empresa_aicrv", the same key TearOffJoinParameter
            ' uses, so both reach the same condition.
            If FromJoinClause Is Nothing Then
                fromColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a FromJoinClause whose alias is "A", "@Empresa_aicrv" becomes
                ' "[A].[Empresa_aicrv]", which keeps conditions from different aliases apart.
                fromColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]" + "." + "[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
					
            ' An existing entry under this name is reused, so repeated calls never add a duplicate
            ' condition.
            If _joinparameter.JoinConditions.ContainsKey(fromColumnName) Then
                jc = _joinparameter.JoinConditions(fromColumnName)
            Else
                ' Built with "" and Nothing in its last two arguments, whereas the TearOff
                ' conditions pass the table name there; Operand defaults to EQUAL.
                jc = New JoinCondition(fromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If

            Return jc
		End Function
		
			#Region "Num_aicrv"
			''' <summary>
			''' Cached after the first read; because TearOff first checks the dictionary, reading
			''' this through a new JoinClause for the same alias still returns the existing
			''' condition.
			''' </summary>
			Public ReadOnly Property Num_aicrv() As JoinCondition
				Get
					If _Num_aicrv_J Is Nothing Then
						_Num_aicrv_J = TearOff.Num_aicrv
					End If
					Return _Num_aicrv_J
				End Get
			End Property
		
			#End Region	

			#Region "NumAicr_aicrv"
			''' <summary>
			''' Same cached lookup as Num_aicrv, keyed by this column's name.
			''' </summary>
			Public ReadOnly Property NumAicr_aicrv() As JoinCondition
				Get
					If _NumAicr_aicrv_J Is Nothing Then
						_NumAicr_aicrv_J = TearOff.NumAicr_aicrv
					End If
					Return _NumAicr_aicrv_J
				End Get
			End Property
		
			#End Region	

			#Region "Empresa_aicrv"
			Public ReadOnly Property Empresa_aicrv() As JoinCondition
				Get
					If _Empresa_aicrv_J Is Nothing Then
						_Empresa_aicrv_J = TearOff.Empresa_aicrv
					End If
					Return _Empresa_aicrv_J
				End Get
			End Property
		
			#End Region	

			#Region "ValResultado_aicrv"
			Public ReadOnly Property ValResultado_aicrv() As JoinCondition
				Get
					If _ValResultado_aicrv_J Is Nothing Then
						_ValResultado_aicrv_J = TearOff.ValResultado_aicrv
					End If
					Return _ValResultado_aicrv_J
				End Get
			End Property
		
			#End Region	

			#Region "ValAdicoesIRPJ_aicrv"
			Public ReadOnly Property ValAdicoesIRPJ_aicrv() As JoinCondition
				Get
					If _ValAdicoesIRPJ_aicrv_J Is Nothing Then
						_ValAdicoesIRPJ_aicrv_J = TearOff.ValAdicoesIRPJ_aicrv
					End If
					Return _ValAdicoesIRPJ_aicrv_J
				End Get
			End Property
		
			#End Region	

			#Region "ValAdicoesCSLL_aicrv"
			Public ReadOnly Property ValAdicoesCSLL_aicrv() As JoinCondition
				Get
					If _ValAdicoesCSLL_aicrv_J Is Nothing Then
						_ValAdicoesCSLL_aicrv_J = TearOff.ValAdicoesCSLL_aicrv
					End If
					Return _ValAdicoesCSLL_aicrv_J
				End Get
			End Property
		
			#End Region	

			#Region "ValExclusoesIRPJ_aicrv"
			Public ReadOnly Property ValExclusoesIRPJ_aicrv() As JoinCondition
				Get
					If _ValExclusoesIRPJ_aicrv_J Is Nothing Then
						_ValExclusoesIRPJ_aicrv_J = TearOff.ValExclusoesIRPJ_aicrv
					End If
					Return _ValExclusoesIRPJ_aicrv_J
				End Get
			End Property
		
			#End Region	

			#Region "ValExclusoesCSLL_aicrv"
			Public ReadOnly Property ValExclusoesCSLL_aicrv() As JoinCondition
				Get
					If _ValExclusoesCSLL_aicrv_J Is Nothing Then
						_ValExclusoesCSLL_aicrv_J = TearOff.ValExclusoesCSLL_aicrv
					End If
					Return _ValExclusoesCSLL_aicrv_J
				End Get
			End Property
		
			#End Region	

			#Region "ValCreditoIRRF_aicrv"
			Public ReadOnly Property ValCreditoIRRF_aicrv() As JoinCondition
				Get
					If _ValCreditoIRRF_aicrv_J Is Nothing Then
						_ValCreditoIRRF_aicrv_J = TearOff.ValCreditoIRRF_aicrv
					End If
					Return _ValCreditoIRRF_aicrv_J
				End Get
			End Property
		
			#End Region	

			#Region "ValCreditoCSLL_aicrv"
			Public ReadOnly Property ValCreditoCSLL_aicrv() As JoinCondition
				Get
					If _ValCreditoCSLL_aicrv_J Is Nothing Then
						_ValCreditoCSLL_aicrv_J = TearOff.ValCreditoCSLL_aicrv
					End If
					Return _ValCreditoCSLL_aicrv_J
				End Get
			End Property
		
			#End Region	

		''' <summary>
		''' Per-wrapper caches that ClearJoinConditions resets; JoinsProxy builds a new wrapper on
		''' each lookup, so they do not carry over between lookups.
		''' </summary>
		Private _Num_aicrv_J As JoinCondition = Nothing
		Private _NumAicr_aicrv_J As JoinCondition = Nothing
		Private _Empresa_aicrv_J As JoinCondition = Nothing
		Private _ValResultado_aicrv_J As JoinCondition = Nothing
		Private _ValAdicoesIRPJ_aicrv_J As JoinCondition = Nothing
		Private _ValAdicoesCSLL_aicrv_J As JoinCondition = Nothing
		Private _ValExclusoesIRPJ_aicrv_J As JoinCondition = Nothing
		Private _ValExclusoesCSLL_aicrv_J As JoinCondition = Nothing
		Private _ValCreditoIRRF_aicrv_J As JoinCondition = Nothing
		Private _ValCreditoCSLL_aicrv_J As JoinCondition = Nothing
		''' <summary>
		''' The shared join state; every condition added here ends up in its JoinConditions.
		''' </summary>
		Private _joinparameter As JoinParameter


		Private _tearOff As TearOffJoinParameter


		''' <summary>
		''' Looks up each condition in JoinConditions by its bare column name and creates it only
		''' when that name is missing.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause		
			End Sub
		
			#Region "Num_aicrv"
			Public ReadOnly Property Num_aicrv() As JoinCondition
				Get
					Dim joinCondition As JoinCondition

					' A condition already stored under this name, by this class or by
					' AddJoinCondition with no FromJoinClause, is returned unchanged.
					If _clause.JoinConditions.ContainsKey(ColumnNames.Num_aicrv) Then
						joinCondition = _clause.JoinConditions(ColumnNames.Num_aicrv)
					Else
						' A new EQUAL condition tagged with the table name
						' "ApuracaoIRPJCSLLRealValor" in its last argument and added to the join.
						joinCondition = New JoinCondition(ColumnNames.Num_aicrv, Parameters.Num_aicrv, "", WhereParameter.Operand.EQUAL, False, Nothing, "ApuracaoIRPJCSLLRealValor")
						_clause.AddJoinCondition(joinCondition)						
					End If

					Return joinCondition
				
				End Get
			End Property
		
			#End Region	

			#Region "NumAicr_aicrv"
			Public ReadOnly Property NumAicr_aicrv() As JoinCondition
				Get
					Dim joinCondition As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.NumAicr_aicrv) Then
						joinCondition = _clause.JoinConditions(ColumnNames.NumAicr_aicrv)
					Else
						joinCondition = New JoinCondition(ColumnNames.NumAicr_aicrv, Parameters.NumAicr_aicrv, "", WhereParameter.Operand.EQUAL, False, Nothing, "ApuracaoIRPJCSLLRealValor")
						_clause.AddJoinCondition(joinCondition)						
					End If

					Return joinCondition
				
				End Get
			End Property
		
			#End Region	

			#Region "Empresa_aicrv"
			Public ReadOnly Property Empresa_aicrv() As JoinCondition
				Get
					Dim joinCondition As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_aicrv) Then
						joinCondition = _clause.JoinConditions(ColumnNames.Empresa_aicrv)
					Else
						joinCondition = New JoinCondition(ColumnNames.Empresa_aicrv, Parameters.Empresa_aicrv, "", WhereParameter.Operand.EQUAL, False, Nothing, "ApuracaoIRPJCSLLRealValor")
						_clause.AddJoinCondition(joinCondition)						
					End If

					Return joinCondition
				
				End Get
			End Property
		
			#End Region	

			#Region "ValResultado_aicrv"
			Public ReadOnly Property ValResultado_aicrv() As JoinCondition
				Get
					Dim joinCondition As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.ValResultado_aicrv) Then
						joinCondition = _clause.JoinConditions(ColumnNames.ValResultado_aicrv)
					Else
						joinCondition = New JoinCondition(ColumnNames.ValResultado_aicrv, Parameters.ValResultado_aicrv, "", WhereParameter.Operand.EQUAL, False, Nothing, "ApuracaoIRPJCSLLRealValor")
						_clause.AddJoinCondition(joinCondition)						
					End If

					Return joinCondition
				
				End Get
			End Property
		
			#End Region	

			#Region "ValAdicoesIRPJ_aicrv"
			Public ReadOnly Property ValAdicoesIRPJ_aicrv() As JoinCondition
				Get
					Dim joinCondition As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.ValAdicoesIRPJ_aicrv) Then
						joinCondition = _clause.JoinConditions(ColumnNames.ValAdicoesIRPJ_aicrv)
					Else
						joinCondition = New JoinCondition(ColumnNames.ValAdicoesIRPJ_aicrv, Parameters.ValAdicoesIRPJ_aicrv, "", WhereParameter.Operand.EQUAL, False, Nothing, "ApuracaoIRPJCSLLRealValor")
						_clause.AddJoinCondition(joinCondition)						
					End If

					Return joinCondition
				
				End Get
			End Property
		
			#End Region	

			#Region "ValAdicoesCSLL_aicrv"
			Public ReadOnly Property ValAdicoesCSLL_aicrv() As JoinCondition
				Get
					Dim joinCondition As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.ValAdicoesCSLL_aicrv) Then
						joinCondition = _clause.JoinConditions(ColumnNames.ValAdicoesCSLL_aicrv)
					Else
						joinCondition = New JoinCondition(ColumnNames.ValAdicoesCSLL_aicrv, Parameters.ValAdicoesCSLL_aicrv, "", WhereParameter.Operand.EQUAL, False, Nothing, "ApuracaoIRPJCSLLRealValor")
						_clause.AddJoinCondition(joinCondition)						
					End If

					Return joinCondition
				
				End Get
			End Property
		
			#End Region	

			#Region "ValExclusoesIRPJ_aicrv"
			Public ReadOnly Property ValExclusoesIRPJ_aicrv() As JoinCondition
				Get
					Dim joinCondition As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.ValExclusoesIRPJ_aicrv) Then
						joinCondition = _clause.JoinConditions(ColumnNames.ValExclusoesIRPJ_aicrv)
					Else
						joinCondition = New JoinCondition(ColumnNames.ValExclusoesIRPJ_aicrv, Parameters.ValExclusoesIRPJ_aicrv, "", WhereParameter.Operand.EQUAL, False, Nothing, "ApuracaoIRPJCSLLRealValor")
						_clause.AddJoinCondition(joinCondition)						
					End If

					Return joinCondition
				
				End Get
			End Property
		
			#End Region	

			#Region "ValExclusoesCSLL_aicrv"
			Public ReadOnly Property ValExclusoesCSLL_aicrv() As JoinCondition
				Get
					Dim joinCondition As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.ValExclusoesCSLL_aicrv) Then
						joinCondition = _clause.JoinConditions(ColumnNames.ValExclusoesCSLL_aicrv)
					Else
						joinCondition = New JoinCondition(ColumnNames.ValExclusoesCSLL_aicrv, Parameters.ValExclusoesCSLL_aicrv, "", WhereParameter.Operand.EQUAL, False, Nothing, "ApuracaoIRPJCSLLRealValor")
						_clause.AddJoinCondition(joinCondition)						
					End If

					Return joinCondition
				
				End Get
			End Property
		
			#End Region	

			#Region "ValCreditoIRRF_aicrv"
			Public ReadOnly Property ValCreditoIRRF_aicrv() As JoinCondition
				Get
					Dim joinCondition As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.ValCreditoIRRF_aicrv) Then
						joinCondition = _clause.JoinConditions(ColumnNames.ValCreditoIRRF_aicrv)
					Else
						joinCondition = New JoinCondition(ColumnNames.ValCreditoIRRF_aicrv, Parameters.ValCreditoIRRF_aicrv, "", WhereParameter.Operand.EQUAL, False, Nothing, "ApuracaoIRPJCSLLRealValor")
						_clause.AddJoinCondition(joinCondition)						
					End If

					Return joinCondition
				
				End Get
			End Property
		
			#End Region	

			#Region "ValCreditoCSLL_aicrv"
			Public ReadOnly Property ValCreditoCSLL_aicrv() As JoinCondition
				Get
					Dim joinCondition As JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.ValCreditoCSLL_aicrv) Then
						joinCondition = _clause.JoinConditions(ColumnNames.ValCreditoCSLL_aicrv)
					Else
						joinCondition = New JoinCondition(ColumnNames.ValCreditoCSLL_aicrv, Parameters.ValCreditoCSLL_aicrv, "", WhereParameter.Operand.EQUAL, False, Nothing, "ApuracaoIRPJCSLLRealValor")
						_clause.AddJoinCondition(joinCondition)						
					End If

					Return joinCondition
				
				End Get
			End Property
		
			#End Region	


			''' <summary>
			''' The JoinParameter whose JoinConditions dictionary these properties read and fill.
			''' </summary>
			Private _clause as JoinParameter
		End Class
		
    End Class		

	''' <summary>
	''' List of joins registered with the query through Joins. The default indexer looks joins up by
	''' alias.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter
		
		Public Default ReadOnly Property Item(JoinedAlias as String) As JoinClause
		    Get
			    ' An unknown alias returns Nothing rather than throwing, so callers must check the
			    ' result.
			    If MyBase.Contains(JoinedAlias) Then
					' A new JoinClause is built on every lookup; its caches start empty, but the
					' conditions live in the underlying JoinParameter and are found again through
					' the dictionary.
					Return New JoinClause(MyBase.Item(JoinedAlias))
			    Else
					Return Nothing
			    End If
		    End Get
	    End Property
	End Class
		
	#End Region
	
	End Class
