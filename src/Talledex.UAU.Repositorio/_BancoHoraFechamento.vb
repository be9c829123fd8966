' Maps the BancoHoraFechamento table (Num_bchf, Numbh_bchf, MesFechamento_bchf) onto the recordset
' and cursor of the base SqlClientEntity. The load methods fill that recordset. Typed and string
' properties then read and write the current row. The insert, update and delete command builders
' share one parameter list. The Info-based AddNew, Insert, Alter and Delete methods validate, hand
' off to the base class and keep the loaded rows in step. The nested Where, Aggregate and Joins
' helpers register per-column conditions on the base Query, caching each one until they are reset.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL


	
''' <summary>
''' Declared MustInherit, so it is used only through a derived class; every member works on the
''' inherited recordset, cursor and Query state.
''' </summary>
Public MustInherit Class _BancoHoraFechamento
	Inherits SqlClientEntity
		
	Public Sub New() 
		' QuerySource is the table name spliced into every SQL text built below and the key the
		' Where helpers register conditions under, so it must be set before any load or command is
		' built.
		Me.QuerySource = "BancoHoraFechamento"
	End Sub
	
	Public Overrides Sub AddNew()
		MyBase.AddNew()
							
	End Sub
	
	Public Function LoadAll() As Boolean
	
		Dim [paramArray] As ListDictionary = Nothing
		
	
		' Passes Nothing for the parameters, so no declaration text is built and every row and
		' column of the table is read.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, [paramArray], UAUADODB.CommandTypeEnum.adCmdText)
		
	End Function

	Public Overridable Function LoadByPrimaryKey(Num_bchf As Integer) As Boolean

		Dim [paramArray] As New ListDictionary()
		Dim WhereSql As String
		WhereSql = ""
		' The ListDictionary is keyed by the ADO parameter object, with the requested key as its
		' value; CriaDeclaracaoParametros builds its declaration text from this same list.
		[paramArray].Add(Parameters.Num_bchf, Num_bchf)
		
		Dim parmCriaDeclaracaoParametros As String = UAUADODBUtil.CriaDeclaracaoParametros([paramArray])
		
		' WhereSql is still empty here, so sql ends in "WHERE "; the key condition from
		' GetWherePrimaryKey is appended only when the text is passed to LoadFromSql.
		Dim sql As String = parmCriaDeclaracaoParametros & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & WhereSql

		WhereSql = GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql + WhereSql, [paramArray], UAUADODB.CommandTypeEnum.adCmdText)

	End Function
	
	Private _columnNames As BancoHoraFechamentoColumnNames
	
	''' <summary>
	''' Lazily creates one COM-visible wrapper whose properties return the ColumnNames constants.
	''' ColumnNames itself is ComVisible(false), so its constants are not reachable from COM callers
	''' any other way.
	''' </summary>
	Public Function ColumnNamesCOM() As BancoHoraFechamentoColumnNames
		If (_columnNames Is Nothing) Then
			_columnNames = new BancoHoraFechamentoColumnNames
		End If		
		Return _columnNames
	End Function
	
	Public Overridable Property Num_bchf As Integer
		Get
			' Each typed accessor passes both its MyFields slot and its column name to GetField,
			' and converts through the base GetInteger/SetInteger (or GetByte/SetByte) helpers on
			' the current row.
			Return CType(MyBase.GetInteger(MyBase.GetField(fields.Num_bchf, ColumnNames.Num_bchf)), Integer)
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.Num_bchf, ColumnNames.Num_bchf), Value)
		End Set
	End Property 
			
	Public Overridable Property Numbh_bchf As Integer
		Get
			Return CType(MyBase.GetInteger(MyBase.GetField(fields.Numbh_bchf, ColumnNames.Numbh_bchf)), Integer)
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.Numbh_bchf, ColumnNames.Numbh_bchf), Value)
		End Set
	End Property 
			
	Public Overridable Property MesFechamento_bchf As Byte
		Get
			Return CType(MyBase.GetByte(MyBase.GetField(fields.MesFechamento_bchf, ColumnNames.MesFechamento_bchf)), Byte)
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.MesFechamento_bchf, ColumnNames.MesFechamento_bchf), Value)
		End Set
	End Property 
			
	''' <summary>
	''' The s_ properties map database null to String.Empty and back. For example, setting
	''' s_MesFechamento_bchf to "" nulls the column, and reading it afterwards returns "" instead of
	''' calling GetByteAsString.
	''' </summary>
	Public Overridable Property s_Num_bchf As String
		Get
			If Me.IsColumnNull(ColumnNames.Num_bchf) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(MyBase.GetField(fields.Num_bchf, ColumnNames.Num_bchf))
			End If
		End Get
	
		Set
			If (String.Empty = Value) Then
				Me.SetColumnNull(ColumnNames.Num_bchf)
			Else
				' Non-empty text is converted by SetIntegerAsString and stored through the typed
				' property, so it goes through the same field path as a direct assignment.
				Me.Num_bchf = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property
			
	Public Overridable Property s_Numbh_bchf As String
		Get
			If Me.IsColumnNull(ColumnNames.Numbh_bchf) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(MyBase.GetField(fields.Numbh_bchf, ColumnNames.Numbh_bchf))
			End If
		End Get
	
		Set
			If (String.Empty = Value) Then
				Me.SetColumnNull(ColumnNames.Numbh_bchf)
			Else
				Me.Numbh_bchf = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property
			
	Public Overridable Property s_MesFechamento_bchf As String
		Get
			If Me.IsColumnNull(ColumnNames.MesFechamento_bchf) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(MyBase.GetField(fields.MesFechamento_bchf, ColumnNames.MesFechamento_bchf))
			End If
		End Get
	
		Set
			If (String.Empty = Value) Then
				Me.SetColumnNull(ColumnNames.MesFechamento_bchf)
			Else
				Me.MesFechamento_bchf = Me.SetByteAsString(Value)
			End If
		End Set
	End Property
	
	Private _whereClause As WhereClause = Nothing
		
	''' <summary>
	''' Created once per entity and then reused, so conditions added through Where accumulate on the
	''' same Query until WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			If (_whereClause Is Nothing) Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
		
	''' <summary>
	''' Built lazily in the same way as Where, so aggregate parameters accumulate on the same Query
	''' until AggregateClauseReset is called.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If (_aggregateClause Is Nothing) Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property
	
	''' <summary>
	''' Builds a positional INSERT that leaves out the identity key and reads the generated key back
	''' through an output parameter in the same batch.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		
		Dim strFields As New Text.StringBuilder
		Dim strValues As New Text.StringBuilder
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		' Appends Numbh_bchf, MesFechamento_bchf and then Num_bchf. ADO binds "?" placeholders in
		' append order, so the key must come last to match the final placeholder in the SELECT.
		CreateParameters(cmd)
		
		For Each p As UAUADODB.Parameter In cmd.Parameters
		
			' The key is an identity column, so it is not given a column or value slot; its
			' parameter is still in the collection for the output placeholder.
			If (p.Name = Parameters.Num_bchf.Name) Then
				Continue For
			End If

			strFields.Append("[")
			strFields.Append(p.Name.Replace("@", ""))
			strFields.Append("],")
			
			' Each column added to the field list gets one "?" in the value list, so for any count
			' of columns the two lists stay the same length.
			strValues.Append("?,")
		
		Next			
		
		Dim retorno As UAUADODB.Parameter = new UAUADODB.Parameter 		
		' Making the key parameter an output lets the value assigned by SCOPE_IDENTITY() flow back
		' into the parameter after execution.
		cmd.Parameters.Item(Parameters.Num_bchf.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
		
		' With the current parameters the text is "INSERT INTO [BancoHoraFechamento]
		' ([Numbh_bchf],[MesFechamento_bchf]) VALUES (?,?)  SELECT ? = SCOPE_IDENTITY()".
		' ToString(0, Length - 1) drops the trailing comma from each list.
		cmd.CommandText = String.Format(
		"INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  " ,
		Me.QuerySource, strFields.ToString(0, (strFields.Length - 1)), strValues.ToString(0, (strValues.Length - 1)), "?")
		Return cmd
		
	End Function
	
	''' <summary>
	''' Uses the same three parameters as the insert; the SQL text itself comes from the base
	''' GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	
	End Function

	''' <summary>
	''' The delete needs only the key parameter, which feeds both the declaration text and the
	''' primary-key WHERE condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.Command	

		Dim strFields As New Text.StringBuilder	
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	
		cmd.Parameters.Append(Parameters.Num_bchf)
		
		' The command text starts with the declaration built from the key parameter, and the
		' DELETE is appended after it. This is the same layout LoadByPrimaryKey uses.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource + "] WHERE " + GetWherePrimaryKey()
		
		Return cmd
	
	End Function
	
	''' <summary>
	''' Shared by the insert and update builders, so adding a column here changes both. In the
	''' insert, the identity column must stay last.
	''' </summary>
	Private Sub CreateParameters(cmd As UAUADODB.Command)
	
		cmd.Parameters.Append(Parameters.Numbh_bchf)
		cmd.Parameters.Append(Parameters.MesFechamento_bchf)
		cmd.Parameters.Append(Parameters.Num_bchf)	

	End Sub
	
	''' <summary>
	''' The single key column is also the identity column. The insert skips it and reads it back,
	''' and Delete and the load by key search on it alone.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		
		Return New String() {"Num_bchf"}
	End Function
	
	Protected Overrides Function GetIdentityField() AS String
	
		Return "Num_bchf" 

	End Function
	
	Public Sub Item(Index AS Integer)

		' Any index at or past RowCount leaves the cursor on the last row. For example, RowCount 3
		' and Index 7 gives two MoveNext calls from the first row. With no rows, this branch also
		' catches Index 0.
		If (Index >= Me.RowCount) Then
				Me.Rewind()
				For i As Integer = 0 To (Me.RowCount - 2)
					Me.MoveNext()
				Next	
				Return
		End If

		' Zero or any negative index rewinds to the first row.
		If (Index <= 0) Then
				Me.Rewind()
				Return
			End If

		Me.Rewind()
		
		' The cursor rewinds and then moves Index times; for example, Index 2 with five rows gives
		' two MoveNext calls and lands on the third row.
		For i As Integer = 0 To (Index - 1)
			Me.MoveNext()
		Next
	End Sub
	
	
	Private _joins As JoinsProxy = Nothing
	
	''' <summary>
	''' The proxy is created once and registered with the base Query on first access. Later reads
	''' return the same list, so joins added through it reach the query.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If (_joins Is Nothing) Then
				_joins = new JoinsProxy			
				MyBase.Query.SetJoins(_joins)
			End If
			
			Return _joins
		End Get
	End Property
	
	 #Region "ValidaDadosCampos" 

	''' <summary>
	''' Runs the field checks and lets any exception through unchanged; a bare Throw keeps the
	''' original stack trace for the form that handles it.
	''' </summary>
	Private Sub ValidaDados(objBancoHoraFechamentoInfo As BancoHoraFechamentoInfo)

		Try
			ValidaDadosNotNull(objBancoHoraFechamentoInfo)


		Catch exp As Exception
			'Deu erro, repassar para formulario tratar.
			Throw
		End Try

	End Sub
	
	Private Sub ValidaDELETE(Num_bchf As Integer)
	
	End Sub
	
	Private Sub ValidaDadosNotNull(objBancoHoraFechamentoInfo As BancoHoraFechamentoInfo)

		Dim msg As String		
		msg = ""

		'validacao nulo
		
	
		Try
			If msg <> "" Then
				Dim exp As New ExceptionValoresInvalidos("", msg)
				Throw exp
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
	#End Region
	

	''' <summary>
	''' Validates first, then reuses the loaded row with the same key if there is one. Otherwise it
	''' appends a new row, and in either case it copies the two non-key fields onto the current row.
	''' </summary>
	Public Overloads Sub AddNew(objBancoHoraFechamentoInfo As BancoHoraFechamentoInfo)

		Try
			'Validar antes de pesquisar por primary key
			ValidaDados(objBancoHoraFechamentoInfo)


			' With no rows loaded there is nothing to search, so a new row is always added.
			If (MyBase.RowCount <> 0) Then
				MyBase.FindByPrimaryKey(objBancoHoraFechamentoInfo)

				' The key search ending at EOF means no loaded row matched, so a row is added. If
				' a row matched, the cursor stays on it and that row is overwritten below.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' Num_bchf is not copied because it is the identity column; it is only assigned when
			' the insert runs.
			Me.Numbh_bchf = objBancoHoraFechamentoInfo.Numbh_bchf
			Me.MesFechamento_bchf = objBancoHoraFechamentoInfo.MesFechamento_bchf
			
		Catch exp As Exception
			'Deu erro, repassar para formulario tratar.
			Throw
		End Try
   	End Sub

	Public Overloads Function Insert(objBancoHoraFechamentoInfo As BancoHoraFechamentoInfo) As Integer
		Try
			ValidaDados(objBancoHoraFechamentoInfo)
			
			MyBase.Insert(objBancoHoraFechamentoInfo)		
			' Returns the Num_bchf held by the Info object after MyBase.Insert, so the caller gets
			' whatever key the base insert leaves on it.
			Return  objBancoHoraFechamentoInfo.Num_bchf		
			
		Catch exp As Exception
			'Deu erro, repassar para formulario tratar.
			Throw
		End Try
	End Function

 	Public Overloads Sub Alter(objBancoHoraFechamentoInfo As BancoHoraFechamentoInfo)

		Try
			ValidaDados(objBancoHoraFechamentoInfo)
			MyBase.Alter(objBancoHoraFechamentoInfo)
		Catch exp As Exception
			'Deu erro, repassar para formulario tratar.
			Throw
		End Try
	End Sub
 
	
	''' <summary>
	''' Wraps the key in an otherwise empty Info object and defers to the Info overload, so both
	''' paths share one delete sequence.
	''' </summary>
	Public Overloads Sub Delete(Num_bchf As Integer)
	
		Try
			ValidaDELETE(Num_bchf)	
			Dim objBancoHoraFechamentoInfo As BancoHoraFechamentoInfo = New BancoHoraFechamentoInfo
			objBancoHoraFechamentoInfo.Num_bchf = Num_bchf
			Delete(objBancoHoraFechamentoInfo)
        Catch exp As Exception
            'Deu erro, repassar para formulario tratar.
            Throw
        End Try
		
    End Sub 
	
	
	''' <summary>
	''' Deletes the row in the database first, then removes the same key from the loaded recordset
	''' so the in-memory rows match the table.
	''' </summary>
	Public Overloads Sub Delete(objBancoHoraFechamentoInfo As BancoHoraFechamentoInfo)
		Dim objBancoHoraFechamento As BancoHoraFechamento = New BancoHoraFechamento
		
		Try
			ValidaDELETE(objBancoHoraFechamentoInfo.Num_bchf)	
			MyBase.Delete(objBancoHoraFechamentoInfo)
			
			If MyBase.RowCount <> 0 Then
				' The key search below moves the cursor, so the current position and filter are
				' saved first and restored afterwards.
				MyBase.ArmazenarPosicaoEFiltro()
				'Fazer Find a partir do resultado da pesquisa anterior
				Dim objBancoHoraFechamentoPKInfo As BancoHoraFechamentoInfo = New BancoHoraFechamentoInfo
				' Only the key is copied into a fresh Info, so the local search matches on
				' Num_bchf alone.
				objBancoHoraFechamentoPKInfo.Num_bchf = objBancoHoraFechamentoInfo.Num_bchf
				

				MyBase.FindByPrimaryKey(objBancoHoraFechamentoPKInfo)	
				If Not Me.DefaultView.EOF Then
					' When the key is loaded locally, the current row is deleted and the change
					' accepted at once. The row then leaves the view without another database
					' delete, which MyBase.Delete has already done.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
 
				MyBase.RestaurarPosicaoFiltro()
			End If
			
        Catch exp As Exception
            'Deu erro, repassar para formulario tratar.
            Throw
        End Try
    End Sub 
	
	
	Public Function GetInfoData() As BancoHoraFechamentoInfo
		Dim objBancoHoraFechamentoInfo As BancoHoraFechamentoInfo = New BancoHoraFechamentoInfo	

		'Caso exista linha selecionada, retorna a linha corrente em objBancoHoraFechamentoInfo
		'Caso contrario retorna objBancoHoraFechamentoInfo vazio dispensar verificacao se objBancoHoraFechamentoInfo esta vazio (VerificaVazio)
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objBancoHoraFechamentoInfo.Num_bchf = Num_bchf 
			objBancoHoraFechamentoInfo.Numbh_bchf = Numbh_bchf 
			objBancoHoraFechamentoInfo.MesFechamento_bchf = MesFechamento_bchf 
		End If  		
		Return objBancoHoraFechamentoInfo 
	End Function
	
    #Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every read, so nothing is cached here. The names,
	''' including the "@" prefix, are what GetInsertCommand compares against and strips.
	''' </summary>
	<ComVisible(false)>Public Class Parameters 
		
		Public Shared ReadOnly Property Num_bchf As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_bchf", SqlDbType.Int, 0)
            End Get
        End Property

		Public Shared ReadOnly Property Numbh_bchf As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Numbh_bchf", SqlDbType.Int, 0)
            End Get
        End Property

		Public Shared ReadOnly Property MesFechamento_bchf As UAUADODB.Parameter
            Get
                ' MesFechamento_bchf is the only TinyInt parameter, which matches its Byte
                ' property; the other two are Int.
                Return UAUADODBUtil.CriaADODBAParameter("@MesFechamento_bchf", SqlDbType.TinyInt, 0)
            End Get
        End Property

	End Class
    #End Region	

	#Region "ColumnNames"
	<Microsoft.VisualBasic.ComClass()> public Class BancoHoraFechamentoColumnNames
		
		Public ReadOnly Property Num_bchf() As String
			Get
				Return ColumnNames.Num_bchf
			End Get
		End Property

		Public ReadOnly Property Numbh_bchf() As String
			Get
				Return ColumnNames.Numbh_bchf
			End Get
		End Property

		Public ReadOnly Property MesFechamento_bchf() As String
			Get
				Return ColumnNames.MesFechamento_bchf
			End Get
		End Property
	End Class
	
	''' <summary>
	''' The constants are the column names used by GetField, IsColumnNull, the Where, Aggregate and
	''' join helpers, and the COM wrapper above.
	''' </summary>
	<ComVisible(false)>Public Class ColumnNames
		
		Public Const Num_bchf As String = "Num_bchf"
		Public Const Numbh_bchf As String = "Numbh_bchf"
		Public Const MesFechamento_bchf As String = "MesFechamento_bchf"

	End Class
    #End Region	
	
    #Region "Properties" 
		''' <summary>
		''' Holds one Field slot per column for the typed accessors, which pass each slot to
		''' GetField along with its column name.
		''' </summary>
		Private Class MyFields 
	
		Public Property Num_bchf As UAUADODB.Field
		
		Public Property Numbh_bchf As UAUADODB.Field
		
		Public Property MesFechamento_bchf As UAUADODB.Field
		
		End Class
		
		Private fields As New MyFields
    #End Region	

    #Region "WhereParameter"
		''' <summary>
		''' Gives one cached WhereParameter per column for the entity it wraps; each is an EQUAL
		''' condition bound to that column's parameter.
		''' </summary>
		<ComVisible(false)>Public Class WhereClause 
	
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' TearOff is created once per WhereClause; its properties are the uncached path, used
		''' directly or through the cached properties below.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If
	
				Return _tearOff
			End Get
		End Property
		
		Private _tearOff As TearOffWhereParameter

		<ComVisible(false)>Public Class TearOffWhereParameter
	
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_bchf() As WhereParameter
				Get
					' Each read builds a new condition and registers it on the Query under
					' QuerySource. Reading TearOff.Num_bchf twice therefore adds two conditions,
					' while Where.Num_bchf adds one.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_bchf, Parameters.Num_bchf, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Numbh_bchf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Numbh_bchf, Parameters.Numbh_bchf, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MesFechamento_bchf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.MesFechamento_bchf, Parameters.MesFechamento_bchf, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' Clears the cached conditions and flushes the Query's where parameters together, so the
		''' next property read registers a fresh condition and leaves no stale one behind.
		''' </summary>
		Public Sub WhereClauseReset()
		
			_Num_bchf_W = Nothing
			_Numbh_bchf_W = Nothing
			_MesFechamento_bchf_W = Nothing
			Me._entity.Query.FlushWhereParameters()			

		End Sub
		
		''' <summary>
		''' Registers the condition only on first read, so repeated uses of the property configure
		''' the same WhereParameter.
		''' </summary>
		Public ReadOnly Property Num_bchf() As WhereParameter 
			Get
				If _Num_bchf_W Is Nothing Then
					_Num_bchf_W = TearOff.Num_bchf
				End If
				Return _Num_bchf_W
			End Get
		End Property		

		Public ReadOnly Property Numbh_bchf() As WhereParameter 
			Get
				If _Numbh_bchf_W Is Nothing Then
					_Numbh_bchf_W = TearOff.Numbh_bchf
				End If
				Return _Numbh_bchf_W
			End Get
		End Property		

		Public ReadOnly Property MesFechamento_bchf() As WhereParameter 
			Get
				If _MesFechamento_bchf_W Is Nothing Then
					_MesFechamento_bchf_W = TearOff.MesFechamento_bchf
				End If
				Return _MesFechamento_bchf_W
			End Get
		End Property		

		Private _Num_bchf_W As WhereParameter = Nothing
		Private _Numbh_bchf_W As WhereParameter = Nothing
		Private _MesFechamento_bchf_W As WhereParameter = Nothing

		Private _entity As BusinessEntity 
	
End Class	

    #End Region	
	
	#Region "Aggregate Clause"
	<ComVisible(false)>Public Class AggregateClause 
	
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
		
		Private _tearOff As TearOffAggregateParameter
		
		<ComVisible(false)>Public Class TearOffAggregateParameter
	
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property Num_bchf() As AggregateParameter
			Get
				' Like the where tear-off, every read creates and registers another aggregate
				' parameter; the cached properties below add each column once.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_bchf, Parameters.Num_bchf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Numbh_bchf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Numbh_bchf, Parameters.Numbh_bchf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property MesFechamento_bchf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MesFechamento_bchf, Parameters.MesFechamento_bchf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		
		''' <summary>
		''' Drops the cached aggregate parameters and flushes them from the Query at the same time,
		''' keeping the cache and the query in step.
		''' </summary>
		Public Sub AggregateClauseReset()
		
			_Num_bchf_W = Nothing
			_Numbh_bchf_W = Nothing
			_MesFechamento_bchf_W = Nothing
			Me._entity.Query.FlushAggregateParameters()			

		End Sub
	
		
		Public ReadOnly Property Num_bchf() As AggregateParameter 
			Get
				If _Num_bchf_W Is Nothing Then
					_Num_bchf_W = TearOff.Num_bchf
				End If
				Return _Num_bchf_W
			End Get
		End Property		
		
		Public ReadOnly Property Numbh_bchf() As AggregateParameter 
			Get
				If _Numbh_bchf_W Is Nothing Then
					_Numbh_bchf_W = TearOff.Numbh_bchf
				End If
				Return _Numbh_bchf_W
			End Get
		End Property		
		
		Public ReadOnly Property MesFechamento_bchf() As AggregateParameter 
			Get
				If _MesFechamento_bchf_W Is Nothing Then
					_MesFechamento_bchf_W = TearOff.MesFechamento_bchf
				End If
				Return _MesFechamento_bchf_W
			End Get
		End Property		
		
			Private _Num_bchf_W As AggregateParameter = Nothing
			Private _Numbh_bchf_W As AggregateParameter = Nothing
			Private _MesFechamento_bchf_W As AggregateParameter = Nothing
	
			Private _entity As BusinessEntity 
		
	End Class		
     
    #End Region	
    	
	#Region "JoinClause"
	''' <summary>
	''' Wraps one JoinParameter from the proxy and reads and writes its JoinConditions dictionary,
	''' which is keyed by column text.
	''' </summary>
	<ComVisible(false)>Public Class JoinClause 

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
	
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If
	
				Return _tearOff
			End Get
		End Property
		
		Private _tearOff As TearOffJoinParameter
		
		Public Sub AddResultColumn(ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Clears the dictionary and the cached conditions together; otherwise a cached property
		''' would keep returning a condition no longer in the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_bchf_J = Nothing
			_Numbh_bchf_J = Nothing
			_MesFechamento_bchf_J = Nothing
		End Sub
		
		''' <summary>
		''' Looks up or creates a join condition keyed by column text. The same key returns the
		''' existing condition instead of adding a duplicate.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, _
                                            ColumnParameter As UAUADODB.Parameter, _
                                            Optional Operand As WhereParameter.Operand = WhereParameter.Operand.EQUAL) _
                                            As JoinCondition

            Dim columnName As String

            If FromJoinClause Is Nothing Then
                columnName = "" + ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause whose alias is "bh" and the parameter "@Numbh_bchf", the
                ' key becomes "[bh].[Numbh_bchf]"; without a source clause it is just
                ' "Numbh_bchf".
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' Because the bare key matches the one TearOffJoinParameter uses,
            ' AddJoinCondition(Nothing, Parameters.Num_bchf) and the Num_bchf property return the
            ' same condition.
            If (_joinparameter.JoinConditions.ContainsKey(columnName)) Then

                Return _joinparameter.JoinConditions(columnName)

            Else	

                Dim jcond As JoinCondition = new JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)

                _joinparameter.AddJoinCondition(jcond)

                Return jcond

            End If

        End Function
	
		''' <summary>
		''' The cache lives in this JoinClause instance only; the condition itself is kept in the
		''' JoinParameter, so it outlives the wrapper.
		''' </summary>
		Public ReadOnly Property Num_bchf() As JoinCondition 
			Get
				If _Num_bchf_J Is Nothing Then
					_Num_bchf_J = TearOff.Num_bchf
				End If
				Return _Num_bchf_J
			End Get
		End Property		
	
		Public ReadOnly Property Numbh_bchf() As JoinCondition 
			Get
				If _Numbh_bchf_J Is Nothing Then
					_Numbh_bchf_J = TearOff.Numbh_bchf
				End If
				Return _Numbh_bchf_J
			End Get
		End Property		
	
		Public ReadOnly Property MesFechamento_bchf() As JoinCondition 
			Get
				If _MesFechamento_bchf_J Is Nothing Then
					_MesFechamento_bchf_J = TearOff.MesFechamento_bchf
				End If
				Return _MesFechamento_bchf_J
			End Get
		End Property		
	
			Private _Num_bchf_J As JoinCondition = Nothing
			Private _Numbh_bchf_J As JoinCondition = Nothing
			Private _MesFechamento_bchf_J As JoinCondition = Nothing

			Private _joinparameter As JoinParameter
		
		<ComVisible(false)>Public Class TearOffJoinParameter
	
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_bchf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					' Checks the dictionary before creating a condition, so repeated reads, even
					' through new JoinClause wrappers, return the one condition stored for the
					' column.
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_bchf)) Then
						where = Me._clause.JoinConditions(ColumnNames.Num_bchf)
					Else	
						' Unlike AddJoinCondition, the new condition is given the table name
						' "BancoHoraFechamento" in its last argument. It is keyed by the bare
						' column name.
						where = New JoinCondition(ColumnNames.Num_bchf, Parameters.Num_bchf, "", WhereParameter.Operand.EQUAL, False, Nothing, "BancoHoraFechamento")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Public ReadOnly Property Numbh_bchf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Numbh_bchf)) Then
						where = Me._clause.JoinConditions(ColumnNames.Numbh_bchf)
					Else	
						where = New JoinCondition(ColumnNames.Numbh_bchf, Parameters.Numbh_bchf, "", WhereParameter.Operand.EQUAL, False, Nothing, "BancoHoraFechamento")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Public ReadOnly Property MesFechamento_bchf() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If (Me._clause.JoinConditions.ContainsKey(ColumnNames.MesFechamento_bchf)) Then
						where = Me._clause.JoinConditions(ColumnNames.MesFechamento_bchf)
					Else	
						where = New JoinCondition(ColumnNames.MesFechamento_bchf, Parameters.MesFechamento_bchf, "", WhereParameter.Operand.EQUAL, False, Nothing, "BancoHoraFechamento")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
		
	End Class		

	<ComVisible(false)>Public Class JoinsProxy
		Inherits ListJoinsParameter 

		''' <summary>
		''' Returns Nothing for an alias that is not in the list, so callers must check before using
		''' the result.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
				    ' A new JoinClause is built on every lookup, so its cached properties start
				    ' empty. Conditions still persist because they live in the shared
				    ' JoinParameter.
				    Return new JoinClause(MyBase.Item(JoinedAlias))
				Else	
					Return Nothing
				End If
			End Get		
		End Property
		
	End Class
	#End Region	
	

End Class
