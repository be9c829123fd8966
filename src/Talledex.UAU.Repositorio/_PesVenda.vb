' Maps the PesVenda table onto a recordset-backed entity. Typed properties read and write the
' current row, and their string twins turn an empty string into a SQL NULL. Insert, update and
' delete commands are built from the same three ADO parameters. Where, Aggregate and Joins each
' create one helper per entity on first use. Reading a column property on those helpers is what
' registers a condition with the entity's Query, and the reset methods clear both the cached
' parameters and the query's list. The PesVendaInfo overloads of AddNew, Insert, Alter and Delete
' validate first, then keep the loaded rows in step with the given record.
Option Strict On
Option Explicit On
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Text
Public MustInherit Class _PesVenda
	Inherits Talledex.UAU.DAL.SqlClientEntity

	Public Sub New()
		' QuerySource names the table for every generated SELECT, INSERT and DELETE, and it is the
		' key under which where-parameters are registered.
		Me.QuerySource = "PesVenda"
	End Sub

	''' <summary>
	''' Only forwards to the base. The PesVendaInfo overload further down is the one that first
	''' looks for an existing row with the same key.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	#Region "Where Clause"
	<System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity is kept so that every parameter built here lands in that entity's Query under
        ''' its QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' Created once per WhereClause and reused by the cached column properties below.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Each read builds a new Equal WhereParameter and appends it to the query, so reading
			''' this twice adds two conditions. The cached properties on WhereClause avoid that.
			''' </summary>
			Public ReadOnly Property CodPes_pven() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodPes_pven, Parameters.CodPes_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RecebeBoletoCorreio_pven() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.RecebeBoletoCorreio_pven, Parameters.RecebeBoletoCorreio_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RecebeBoletoEmail_pven() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.RecebeBoletoEmail_pven, Parameters.RecebeBoletoEmail_pven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the first TearOff result, so repeated reads return the same parameter and
		''' register it only once until WhereClauseReset runs.
		''' </summary>
		Public ReadOnly Property CodPes_pven() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CodPes_pven_W Is Nothing Then
					_CodPes_pven_W = TearOff.CodPes_pven
				End If
				Return _CodPes_pven_W
			End Get
		End Property

		Public ReadOnly Property RecebeBoletoCorreio_pven() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _RecebeBoletoCorreio_pven_W Is Nothing Then
					_RecebeBoletoCorreio_pven_W = TearOff.RecebeBoletoCorreio_pven
				End If
				Return _RecebeBoletoCorreio_pven_W
			End Get
		End Property

		Public ReadOnly Property RecebeBoletoEmail_pven() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _RecebeBoletoEmail_pven_W Is Nothing Then
					_RecebeBoletoEmail_pven_W = TearOff.RecebeBoletoEmail_pven
				End If
				Return _RecebeBoletoEmail_pven_W
			End Get
		End Property

		Private _CodPes_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _RecebeBoletoCorreio_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _RecebeBoletoEmail_pven_W As Talledex.UAU.DAL.WhereParameter = Nothing

		''' <summary>
		''' Clears the three caches together with the query's where list. If only the list were
		''' flushed, a cached property would keep returning a parameter the query no longer holds,
		''' and no new one would be registered.
		''' </summary>
		Public Sub WhereClauseReset()

			_CodPes_pven_W = Nothing
		 	_RecebeBoletoCorreio_pven_W = Nothing
		 	_RecebeBoletoEmail_pven_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

	''' <summary>
	''' One WhereClause per entity, built on first access and shared by all later reads.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = new WhereClause(me)
			End If
	
			Return _whereClause
		End Get
	End Property
	
	Private _whereClause As WhereClause = Nothing 
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Follows the same pattern as WhereClause, but registers through AddAggregateParameter, with
	''' no operand and no QuerySource.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause
	
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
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
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			''' <summary>
			''' Every read adds a fresh aggregate parameter to the query. Use the cached properties
			''' on AggregateClause to get a single registration.
			''' </summary>
			Public ReadOnly Property CodPes_pven() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodPes_pven, Parameters.CodPes_pven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RecebeBoletoCorreio_pven() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.RecebeBoletoCorreio_pven, Parameters.RecebeBoletoCorreio_pven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RecebeBoletoEmail_pven() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.RecebeBoletoEmail_pven, Parameters.RecebeBoletoEmail_pven)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property CodPes_pven() As Talledex.UAU.DAL.AggregateParameter
			Get
				' The first read registers the parameter through TearOff. Later reads return the
				' cached one until AggregateClauseReset clears it.
				If _CodPes_pven_W Is Nothing Then
					_CodPes_pven_W = TearOff.CodPes_pven
				End If
				Return _CodPes_pven_W
			End Get
		End Property

		Public ReadOnly Property RecebeBoletoCorreio_pven() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _RecebeBoletoCorreio_pven_W Is Nothing Then
					_RecebeBoletoCorreio_pven_W = TearOff.RecebeBoletoCorreio_pven
				End If
				Return _RecebeBoletoCorreio_pven_W
			End Get
		End Property

		Public ReadOnly Property RecebeBoletoEmail_pven() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _RecebeBoletoEmail_pven_W Is Nothing Then
					_RecebeBoletoEmail_pven_W = TearOff.RecebeBoletoEmail_pven
				End If
				Return _RecebeBoletoEmail_pven_W
			End Get
		End Property

		Private _CodPes_pven_W As Talledex.UAU.DAL.AggregateParameter  = Nothing
		Private _RecebeBoletoCorreio_pven_W As Talledex.UAU.DAL.AggregateParameter  = Nothing
		Private _RecebeBoletoEmail_pven_W As Talledex.UAU.DAL.AggregateParameter  = Nothing

		''' <summary>
		''' Caches and the query's aggregate list must be cleared together, for the same reason as
		''' in WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_CodPes_pven_W = Nothing
		_RecebeBoletoCorreio_pven_W = Nothing
		_RecebeBoletoEmail_pven_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(me)
			End If
			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing 
#End Region	

	''' <summary>
	''' Derives the column list from the parameter names with "@" removed, plus one positional "?"
	''' per parameter, then trims the trailing comma with ToString(0, Length - 1). With the three
	''' parameters this gives INSERT INTO [PesVenda]
	''' ([CodPes_pven],[RecebeBoletoCorreio_pven],[RecebeBoletoEmail_pven]) VALUES (?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd as UAUADODB.Command = new CommandClass()
		Dim strSQLInsert  = New StringBuilder
		Dim strSQLParametros  = New StringBuilder
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' Must run before the loop, because the column list is read back from cmd.Parameters.
		Me.CreateParameters(cmd)
		
		
		For Each myParam As UAUADODB.Parameter In cmd.Parameters
			strSQLInsert.Append("[")
			strSQLInsert.Append(myParam.Name.Replace("@", ""))
			strSQLInsert.Append("],")
			
			strSQLParametros.Append("?,")
			
		Next
		
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSQLInsert.ToString(0, strSQLInsert.Length - 1), strSQLParametros.ToString(0, strSQLParametros.Length - 1))
		
		Return cmd
	End Function
	
	''' <summary>
	''' Appends the same three parameters as the insert, then asks the base to produce the UPDATE
	''' text from that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd as UAUADODB.Command = new CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd	
	End Function	

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
			Dim strSQLCommand As New StringBuilder
			Dim cmd as UAUADODB.Command  = new CommandClass()
			cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			' Only the key parameter is bound. The declaration text built from it comes first, and
			' the DELETE statement is appended after it with +=.
			cmd.Parameters.Append(Parameters.CodPes_pven)			
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
			
			With cmd
				.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
			End With
			Return cmd
	End Function

	''' <summary>
	''' The order of these appends fixes the INSERT column order, and with it the binding of each
	''' positional "?".
	''' </summary>
	Private Sub CreateParameters(cmd as UAUADODB.Command)
		cmd.Parameters.Append(Parameters.CodPes_pven)
		cmd.Parameters.Append(Parameters.RecebeBoletoCorreio_pven)
		cmd.Parameters.Append(Parameters.RecebeBoletoEmail_pven)

	End Sub
	
	''' <summary>
	''' The key is the single column CodPes_pven, matching the one parameter bound by the delete
	''' command and by LoadByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		return  new string() { "CodPes_pven"}
	End Function
	
	''' <summary>
	''' Rewind, then step forward Index times. For example, Index 2 gives two MoveNext calls and
	''' lands on the third row. Zero or a negative index stays on the first row. An index of
	''' RowCount or more steps RowCount - 1 times, which moves to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' With an empty set, any Index of zero or more takes this branch. The loop bound of -2
		' runs no steps, so only Rewind happens.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			For i = 0 To Index - 1
				Me.MoveNext()
			Next
       	End If
	End Sub
 	#Region "Parameters"
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters
		
		''' <summary>
		''' Each read calls the factory again. The "@" prefix in the name is what the INSERT builder
		''' and JoinClause.AddJoinCondition strip to get the column name.
		''' </summary>
		Public Shared ReadOnly Property CodPes_pven As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPes_pven", SqlDbType.Int, 0)
			End Get
 		End Property
 
		Public Shared ReadOnly Property RecebeBoletoCorreio_pven As UAUADODB.Parameter
			Get
				' The two flag columns are created as Bit, which matches the Boolean properties
				' further down.
				Return UAUADODBUtil.CriaADODBAParameter("@RecebeBoletoCorreio_pven", SqlDbType.Bit, 0)
			End Get
 		End Property
 
		Public Shared ReadOnly Property RecebeBoletoEmail_pven As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@RecebeBoletoEmail_pven", SqlDbType.Bit, 0)
			End Get
 		End Property

	End Class
	#End Region	

	#Region "ColumnNames"
    <System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames
		
		''' <summary>
		''' Each constant equals its parameter name without "@". The JoinClause tear-offs use these
		''' strings as the keys of their JoinConditions dictionary.
		''' </summary>
		Public Const CodPes_pven As String = "CodPes_pven"
		Public Const RecebeBoletoCorreio_pven As String = "RecebeBoletoCorreio_pven"
		Public Const RecebeBoletoEmail_pven As String = "RecebeBoletoEmail_pven"
	End Class
	#End Region	

	#Region "Properties"
		''' <summary>
		''' Reads and writes whichever row is current, so the result depends on the cursor position
		''' set by Item, Rewind, MoveNext or FindByPrimaryKey.
		''' </summary>
		Public Overridable Property CodPes_pven As Integer
			Get
				Return Me.GetInteger(Me.GetField(Me.fields.CodPes_pven, "CodPes_pven"))
			End Get
			Set
				Me.SetInteger(Me.GetField(Me.fields.CodPes_pven, "CodPes_pven"), value)
			End Set
		End Property
 		Public Overridable Property RecebeBoletoCorreio_pven As Boolean
			Get
				Return Me.GetBoolean(Me.GetField(Me.fields.RecebeBoletoCorreio_pven, "RecebeBoletoCorreio_pven"))
			End Get
			Set
				Me.SetBoolean(Me.GetField(Me.fields.RecebeBoletoCorreio_pven, "RecebeBoletoCorreio_pven"), value)
			End Set
		End Property
 		Public Overridable Property RecebeBoletoEmail_pven As Boolean
			Get
				Return Me.GetBoolean(Me.GetField(Me.fields.RecebeBoletoEmail_pven, "RecebeBoletoEmail_pven"))
			End Get
			Set
				Me.SetBoolean(Me.GetField(Me.fields.RecebeBoletoEmail_pven, "RecebeBoletoEmail_pven"), value)
			End Set
		End Property
 
	#End Region	

	#Region "String Properties"

		''' <summary>
		''' A NULL column reads as an empty string. Any other value goes through GetIntegerAsString,
		''' and a non-empty string is converted by SetIntegerAsString before going through the typed
		''' setter.
		''' </summary>
		Public Overridable Property s_CodPes_pven As String
			Get
				If Me.IsColumnNull(ColumnNames.CodPes_pven) Then
					Return String.Empty
				Else
					Return Me.GetIntegerAsString(Me.GetField(Me.fields.CodPes_pven, "CodPes_pven"))
				End If
			End Get
			Set
				' In VB string comparison Nothing equals String.Empty, so assigning Nothing also
				' stores NULL rather than attempting a conversion.
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.CodPes_pven)
				Else
					Me.CodPes_pven = Me.SetIntegerAsString(Value)
				End If
			End Set
		End Property
		Public Overridable Property s_RecebeBoletoCorreio_pven As String
			Get
				If Me.IsColumnNull(ColumnNames.RecebeBoletoCorreio_pven) Then
					Return String.Empty
				Else
					Return Me.GetBooleanAsString(Me.GetField(Me.fields.RecebeBoletoCorreio_pven, "RecebeBoletoCorreio_pven"))
				End If
			End Get
			Set
				' Same null mapping as s_CodPes_pven. Non-empty text is converted with
				' SetBooleanAsString and written through the Boolean property.
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.RecebeBoletoCorreio_pven)
				Else
					Me.RecebeBoletoCorreio_pven = Me.SetBooleanAsString(Value)
				End If
			End Set
		End Property
		Public Overridable Property s_RecebeBoletoEmail_pven As String
			Get
				If Me.IsColumnNull(ColumnNames.RecebeBoletoEmail_pven) Then
					Return String.Empty
				Else
					Return Me.GetBooleanAsString(Me.GetField(Me.fields.RecebeBoletoEmail_pven, "RecebeBoletoEmail_pven"))
				End If
			End Get
			Set
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.RecebeBoletoEmail_pven)
				Else
					Me.RecebeBoletoEmail_pven = Me.SetBooleanAsString(Value)
				End If
			End Set
		End Property

	#End Region	


	#Region "Fields Collection"
	
	''' <summary>
	''' One holder per entity. Its Field slots are handed to GetField together with the column name
	''' on every typed get and set.
	''' </summary>
	Private fields As New MyFields

	Private Class MyFields
		
		Public Property CodPes_pven As UAUADODB.Field

		Public Property RecebeBoletoCorreio_pven As UAUADODB.Field

		Public Property RecebeBoletoEmail_pven As UAUADODB.Field

	End Class

	#End Region	

   
	#Region "Where Clause"
    ''' <summary>
    ''' Loads every row with no filter. The parameter list is Nothing because the text has no
    ''' placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean
    
        Dim listaParametros As System.Collections.Specialized.ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
            
                
    End Function

	''' <summary>
	''' Loads a single row of PesVenda from the data store based on its primary key.
	''' </summary>
	''' <param name="CodPes_pven">the primary key value</param> 	
	Public Overridable Function LoadByPrimaryKey(CodPes_pven As Integer) As Boolean

		' The key value is stored against its parameter so that both the declaration text and
		' LoadFromSql bind the same value.
		Dim listaParametros As System.Collections.Specialized.ListDictionary = new System.Collections.Specialized.ListDictionary()
		Dim strSQLCommand As String  = "" 
		
		
		listaParametros.Add(Parameters.CodPes_pven, CodPes_pven)
		Dim strCriaParms As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
		
		' The parameter declaration must precede the SELECT so that the WHERE built by
		' GetWherePrimaryKey can refer to it.
		strSQLCommand += strCriaParms
		strSQLCommand += "SELECT * FROM [" & Me.QuerySource + "] WHERE " 
		strSQLCommand += Me.GetWherePrimaryKey()
		return (Me.LoadFromSql(strSQLCommand, listaParametros, UAUADODB.CommandTypeEnum.adCmdText))

	End Function

	#End Region	
	
	#Region "Class Properties"
		
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' SetJoins runs only when the proxy is first made. After that the query and this property
	''' share the same list object.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
		 If (_joins Is Nothing) Then
			 _joins = new JoinsProxy()
			' Aqui está ocorrendo a ligação quando adiciona a variável no array
			Query.SetJoins(_joins) 
		 End If
		 
		 Return _joins
		End Get
    End Property
	
	#End Region	

	#Region "Rotinas Geradas da Camada de Lógica"
	''' <summary>
	''' Exceptions from the not-null check are rethrown unchanged, so callers see the original type
	''' and stack.
	''' </summary>
	Private Sub ValidaDados(objPesVendaInfo As PesVendaInfo)
		Try
			Me.ValidaDadosNotNull(objPesVendaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(CodPes_pven As Integer)
	End Sub

	''' <summary>
	''' An ExceptionValoresInvalidos is raised only when sFaltantes is non-empty, and it carries
	''' that text as its second argument.
	''' </summary>
	Private Sub ValidaDadosNotNull(objPesVendaInfo As PesVendaInfo)
		
		Dim sFaltantes As String = ""
		
		Try
			If sFaltantes <> "" Then
				Throw New ExceptionValoresInvalidos("",sFaltantes)
			End If
		Catch ex As Exception
			Throw
		End Try
		
	End Sub

	''' <summary>
	''' When rows are already loaded, the key is looked up first, and a view left at EOF is treated
	''' as a miss. A row is added only on a miss, so a matching key is overwritten in place rather
	''' than duplicated. With no rows loaded, a new row is added directly.
	''' </summary>
	Public Overloads Sub AddNew(objPesVendaInfo As PesVendaInfo)
		Try
			Me.ValidaDados(objPesVendaInfo)

			If Not (Me.RowCount = 0) Then
				Me.FindByPrimaryKey(objPesVendaInfo)
				If Me.DefaultView.EOF Then	
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
		
			' These writes go to whichever row is current: the row FindByPrimaryKey landed on, or
			' the one AddNew just created.
			Me.CodPes_pven = objPesVendaInfo.CodPes_pven
			Me.RecebeBoletoCorreio_pven = objPesVendaInfo.RecebeBoletoCorreio_pven
			Me.RecebeBoletoEmail_pven = objPesVendaInfo.RecebeBoletoEmail_pven
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs before the base insert, so an invalid record never reaches it.
	''' </summary>
	Public Overloads Sub Insert(objPesVendaInfo As PesVendaInfo)
		Try
			Me.ValidaDados(objPesVendaInfo)
			MyBase.Insert(objPesVendaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub	

	''' <summary>
	''' Uses the same validate-then-delegate order as Insert, with the base Alter doing the write.
	''' </summary>
	Public Overloads Sub Alter(objPesVendaInfo As PesVendaInfo)
		Try
			Me.ValidaDados(objPesVendaInfo)
			MyBase.Alter(objPesVendaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub	

	''' <summary>
	''' Builds a PesVendaInfo holding only the key and sends it through the PesVendaInfo overload,
	''' so both forms follow one path.
	''' </summary>
	Public Overloads Sub Delete(CodPes_pven As Integer)
		Try
			Me.ValidaDELETE(CodPes_pven)
			Dim objPesVendaInfoLocal As New PesVendaInfo()
			objPesVendaInfoLocal.CodPes_pven = codPes_pven
			Me.Delete(objPesVendaInfoLocal)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' The base delete runs first. If rows are loaded, the same key is then found in memory,
	''' removed from the view and accepted, so the loaded set stays in step with the store.
	''' </summary>
	Public Overloads Sub Delete(objPesVendaInfo As PesVendaInfo)
		Dim oPesVenda As New PesVenda()
		Try
			Me.ValidaDELETE(objPesVendaInfo.CodPes_pven)
			MyBase.Delete(objPesVendaInfo)
			
			If Not (Me.RowCount = 0) Then
			 	' Position and filter are saved before FindByPrimaryKey moves the cursor, and
			 	' restored at the end, so the caller's place in the set survives the lookup.
			 	Me.ArmazenarPosicaoEFiltro()
				Dim oPesVendaLocal As New PesVendaInfo()
				oPesVendaLocal.CodPes_pven = objPesVendaInfo.CodPes_pven
				Me.FindByPrimaryKey(oPesVendaLocal)
				If Not (Me.DefaultView.EOF) Then
					' adAffectCurrent limits the delete and the AcceptChanges call to the one
					' found record, leaving other pending changes untouched.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' A view at BOF or at EOF has no current row, so a fresh, unfilled PesVendaInfo is
	''' returned. Otherwise the fields are read from the current row.
	''' </summary>
	Public Function GetInfoData() As PesVendaInfo
		Dim objPesVendaInfo As New PesVendaInfo()
		If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
			objPesVendaInfo.CodPes_pven = Me.CodPes_pven
			objPesVendaInfo.RecebeBoletoCorreio_pven = Me.RecebeBoletoCorreio_pven
			objPesVendaInfo.RecebeBoletoEmail_pven = Me.RecebeBoletoEmail_pven
		End If
		Return objPesVendaInfo
	End Function
	
	#End Region	

	#Region "Classe Column Names e Join Clause"
	
	'**********************************************
	' COM Related Definitions for Visual Basic 6 Support
	'**********************************************
	#Region "Column Names"
	''' <summary>
	''' Exposes the ColumnNames constants as instance properties. COM exposes instance members but
	''' not Shared members or constants.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()>
	Public  Class PesVendaColumnNames
		'WRAPPER PARA NOMES DAS COLUNAS
		Public ReadOnly Property CodPes_pven As String
			Get
				Return _PesVenda.ColumnNames.CodPes_pven
			End Get
		End Property
		Public ReadOnly Property RecebeBoletoCorreio_pven As String
			Get
				Return _PesVenda.ColumnNames.RecebeBoletoCorreio_pven
			End Get
		End Property
		Public ReadOnly Property RecebeBoletoEmail_pven As String
			Get
				Return _PesVenda.ColumnNames.RecebeBoletoEmail_pven
			End Get
		End Property
	End Class
	Private _columnNamesCom as PesVendaColumnNames
	''' <summary>
	''' Built on first call and reused afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As PesVendaColumnNames
		If _columnNamesCom is Nothing then
			_columnNamesCom = new PesVendaColumnNames()
		End if
		Return _columnNamesCom
	End Function
	#End Region	

	'**********************************************
	'FIM DE COM Related Definitions for Visual Basic 6 Support
	'**********************************************

	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause
	
		''' <summary>
		''' Wraps one JoinParameter. JoinsProxy builds a new JoinClause on every indexer read, so
		''' the _J caches last only as long as one wrapper. The JoinConditions dictionary on the
		''' JoinParameter persists beyond that.
		''' </summary>
		Public Sub New(JParameter As Talledex.UAU.DAL.JoinParameter)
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

		#Region "JoinParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property CodPes_pven() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					' An existing condition for this column is reused, so reads through fresh
					' wrappers of the same join don't add duplicates.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPes_pven) Then
						where = Me._clause.JoinConditions(ColumnNames.CodPes_pven)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CodPes_pven, Parameters.CodPes_pven, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PesVenda")
						Me._clause.AddJoinCondition(where)
					End If
					return where
				 End Get
			End Property

			''' <summary>
			''' Reuses an existing condition keyed by RecebeBoletoCorreio_pven, or creates an Equal
			''' condition and adds it.
			''' </summary>
			Public ReadOnly Property RecebeBoletoCorreio_pven() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.RecebeBoletoCorreio_pven) Then
						where = Me._clause.JoinConditions(ColumnNames.RecebeBoletoCorreio_pven)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.RecebeBoletoCorreio_pven, Parameters.RecebeBoletoCorreio_pven, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PesVenda")
						Me._clause.AddJoinCondition(where)
					End If
					return where
				 End Get
			End Property

			''' <summary>
			''' Reuses an existing condition keyed by RecebeBoletoEmail_pven, or creates an Equal
			''' condition and adds it.
			''' </summary>
			Public ReadOnly Property RecebeBoletoEmail_pven() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.RecebeBoletoEmail_pven) Then
						where = Me._clause.JoinConditions(ColumnNames.RecebeBoletoEmail_pven)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.RecebeBoletoEmail_pven, Parameters.RecebeBoletoEmail_pven, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PesVenda")
						Me._clause.AddJoinCondition(where)
					End If
					return where
				 End Get
			End Property


			Private _clause as Talledex.UAU.DAL.JoinParameter
		End Class
		#End Region	
	
		''' <summary>
		''' Selects a column from the joined table into the result set.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' The dictionary and the three caches are cleared together. Otherwise a cached property
		''' would keep returning a condition the join no longer holds.
		''' </summary>
		Protected Sub ClearJoinConditions()
			 _joinparameter.JoinConditions.Clear()
			 _CodPes_pven_J = Nothing
			 _RecebeBoletoCorreio_pven_J = Nothing
			 _RecebeBoletoEmail_pven_J = Nothing
		End Sub
		
		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as UAUADODB.Parameter,  Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
			Dim JoinCondition As Talledex.UAU.DAL.JoinCondition
			Dim ColumnName as String
			If FromJoinClause Is Nothing Then
				ColumnName = ColumnParameter.Name.Replace("@","")
			Else
				ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]" + "." + "[" + ColumnParameter.Name.Replace("@","")+ "]"
			End If
			If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				JoinCondition = Me._joinparameter.JoinConditions.Item(ColumnName)
            Else
                JoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(JoinCondition)
			End If
			Return JoinCondition
		End Function

		''' <summary>
		''' Cached per JoinClause instance. Because the proxy hands out new instances, the
		''' dictionary lookup in TearOff is what actually prevents duplicates.
		''' </summary>
		Public ReadOnly Property CodPes_pven() As Talledex.UAU.DAL.JoinCondition
			Get
				If _CodPes_pven_J Is Nothing Then
					_CodPes_pven_J = TearOff.CodPes_pven
				End If
				Return _CodPes_pven_J
			End Get
		End Property

		Public ReadOnly Property RecebeBoletoCorreio_pven() As Talledex.UAU.DAL.JoinCondition
			Get
				If _RecebeBoletoCorreio_pven_J Is Nothing Then
					_RecebeBoletoCorreio_pven_J = TearOff.RecebeBoletoCorreio_pven
				End If
				Return _RecebeBoletoCorreio_pven_J
			End Get
		End Property

		Public ReadOnly Property RecebeBoletoEmail_pven() As Talledex.UAU.DAL.JoinCondition
			Get
				If _RecebeBoletoEmail_pven_J Is Nothing Then
					_RecebeBoletoEmail_pven_J = TearOff.RecebeBoletoEmail_pven
				End If
				Return _RecebeBoletoEmail_pven_J
			End Get
		End Property

		Private _CodPes_pven_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _RecebeBoletoCorreio_pven_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _RecebeBoletoEmail_pven_J As Talledex.UAU.DAL.JoinCondition = Nothing

		Private _joinparameter As Talledex.UAU.DAL.JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
	    Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an unknown alias, so a chained call on a missing join raises a
		''' null-reference error.
		''' </summary>
		Default Public Shadows ReadOnly Property [Item](ByVal JoinedAlias As String ) As JoinClause
			Get
				If Contains(JoinedAlias) Then
					' A new wrapper on every read. Two reads of the same alias give different
					' JoinClause objects over one shared JoinParameter.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
	
#End Region	

End Class
