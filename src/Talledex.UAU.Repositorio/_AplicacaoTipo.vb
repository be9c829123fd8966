' Data-access layer for the "AplicacaoTipo" table, which has one string key column and four other
' string columns, built on the SqlClientEntity base. Typed and string-mapped properties read and
' write the current row through the base field helpers. LoadAll and LoadByPrimaryKey fill the
' entity, and AddNew, Insert, Alter and Delete run validation first and then hand off to the base.
' The insert, update and delete commands are built from one shared set of five parameters. Nested
' Where, Aggregate and Join helpers register conditions on the base Query object, and must be
' reset through that same query.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices


''' <summary>
''' The constructor fixes QuerySource, and every SQL string, where registration and join condition
''' built below reads that name from it.
''' </summary>
Public MustInherit Class _AplicacaoTipo
	Inherits SqlClientEntity

	Public Sub New() 
		Me.QuerySource = "AplicacaoTipo"
	End Sub

	Public Overrides Sub AddNew() 
		MyBase.AddNew()
		
	End Sub

	''' <summary>
	''' The text is plain "SELECT * FROM AplicacaoTipo" with a Nothing parameter list, so the base
	''' load receives no bound values.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parameters As ListDictionary = Nothing
		
		

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' The command is the parameter declarations, then the SELECT, then the base primary-key
	''' predicate. strWherePrimaryKey is still empty when concatenated into strCommand, so the
	''' predicate only enters the SQL through the final concatenation in the return statement.
	''' Moving or removing either step leaves a bare trailing WHERE.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodTipoApl_aplt As String) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim strWherePrimaryKey As String = ""
		
		' The parameter value comes from the argument, and CriaDeclaracaoParametros turns this
		' dictionary into the declaration prefix of the command text.
		parameters.Add(_AplicacaoTipo.Parameters.CodTipoApl_aplt, CodTipoApl_aplt)
		
		Dim strCommand As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		
		strCommand = strCommand + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWherePrimaryKey
		
		strWherePrimaryKey = MyBase.GetWherePrimaryKey()
		

		Return MyBase.LoadFromSql(strCommand+strWherePrimaryKey, parameters, CommandTypeEnum.adCmdText)

	End Function
	'''<summary>
	'''Devolve um AplicacaoTipo.ColumnNames Que poderá ser usado em projetos COM
	'''</summary>
	Public Function ColumnNamesCOM() As AplicacaoTipoColumnNames

		If (bp Is Nothing) Then
			bp = New AplicacaoTipoColumnNames()
		End If
		
		Return bp

	End Function
	

	

	''' <summary>
	''' Each typed property reads or writes the current row through GetField, passing both this
	''' column's cached slot in fields and its ColumnNames constant.
	''' </summary>
	Public Overridable Property CodTipoApl_aplt As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodTipoApl_aplt, ColumnNames.CodTipoApl_aplt))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CodTipoApl_aplt, ColumnNames.CodTipoApl_aplt), value)
		End Set
	End Property

	Public Overridable Property Descr_aplt As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Descr_aplt, ColumnNames.Descr_aplt))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.Descr_aplt, ColumnNames.Descr_aplt), value)
		End Set
	End Property

	Public Overridable Property CodMovAplic_aplt As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodMovAplic_aplt, ColumnNames.CodMovAplic_aplt))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CodMovAplic_aplt, ColumnNames.CodMovAplic_aplt), value)
		End Set
	End Property

	Public Overridable Property CodMovResg_aplt As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodMovResg_aplt, ColumnNames.CodMovResg_aplt))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CodMovResg_aplt, ColumnNames.CodMovResg_aplt), value)
		End Set
	End Property

	Public Overridable Property CodMovRend_aplt As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodMovRend_aplt, ColumnNames.CodMovRend_aplt))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CodMovRend_aplt, ColumnNames.CodMovRend_aplt), value)
		End Set
	End Property


	''' <summary>
	''' The s_ properties map between empty strings and database null. Reading a null column yields
	''' String.Empty, and assigning "" calls SetColumnNull instead of storing an empty string. Any
	''' other value goes through SetStringAsString and then the typed property.
	''' </summary>
	Public Overridable Property s_CodTipoApl_aplt As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodTipoApl_aplt) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodTipoApl_aplt, ColumnNames.CodTipoApl_aplt))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodTipoApl_aplt)
			Else
				Me.CodTipoApl_aplt = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descr_aplt As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Descr_aplt) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descr_aplt, ColumnNames.Descr_aplt))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Descr_aplt)
			Else
				Me.Descr_aplt = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodMovAplic_aplt As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodMovAplic_aplt) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodMovAplic_aplt, ColumnNames.CodMovAplic_aplt))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodMovAplic_aplt)
			Else
				Me.CodMovAplic_aplt = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodMovResg_aplt As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodMovResg_aplt) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodMovResg_aplt, ColumnNames.CodMovResg_aplt))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodMovResg_aplt)
			Else
				Me.CodMovResg_aplt = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodMovRend_aplt As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodMovRend_aplt) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodMovRend_aplt, ColumnNames.CodMovRend_aplt))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodMovRend_aplt)
			Else
				Me.CodMovRend_aplt = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Built lazily and bound to this entity, so every where parameter it creates is added to this
	''' entity's Query.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If Me._whereClause Is Nothing Then
				Me._whereClause = New WhereClause(Me)
			End If
			Return Me._whereClause
		End Get
	End Property

	''' <summary>
	''' Built lazily in the same way as Where, so aggregate parameters go to this entity's Query.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If Me._aggregateClause Is Nothing Then
				Me._aggregateClause = New AggregateClause(Me)
			End If
			Return Me._aggregateClause
		End Get
	End Property


	''' <summary>
	''' Cache behind ColumnNamesCOM, which stays Nothing until that method is first called.
	''' </summary>
	Private bp As AplicacaoTipoColumnNames

	''' <summary>
	''' Holds one field slot per column, and each is passed to GetField together with the matching
	''' column name.
	''' </summary>
	Private fields As New MyFields()

	''' <summary>
	''' Column names are taken from the parameter names with "@" removed, and each gets a "?"
	''' placeholder. With the five parameters from CreateParameters the text becomes "INSERT INTO
	''' [AplicacaoTipo]
	''' ([CodTipoApl_aplt],[Descr_aplt],[CodMovAplic_aplt],[CodMovResg_aplt],[CodMovRend_aplt])
	''' VALUES (?,?,?,?,?)". The ToString(0, Length - 1) calls drop the trailing commas, which
	''' relies on at least one parameter having been appended.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New Command()
		Dim campos As New System.Text.StringBuilder()
		Dim parametros As New System.Text.StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		' Parameter order here fixes both the column order and the placeholder order, so a
		' parameter must be added in CreateParameters to appear in the INSERT.
		Me.CreateParameters(cmd)

		For Each parm As UAUADODB.Parameter In cmd.Parameters
			campos.Append("[")
			campos.Append(parm.Name.Replace("@", ""))
			campos.Append("],")
			parametros.Append("?,")
		Next

		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) " + _
			"VALUES ({2})  ", _
			Me.QuerySource, _
			campos.ToString(0, campos.Length - 1), _
			parametros.ToString(0, parametros.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' Uses the same five parameters as the insert, and the base GetSQLUpdate builds the SQL text
	''' from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		Me.CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		

		Return cmd			
	End Function

	''' <summary>
	''' Only the key parameter is bound. Its declaration text comes first, then the DELETE with the
	''' base primary-key predicate.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim wereclause As New System.Text.StringBuilder()
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		cmd.Parameters.Append(_AplicacaoTipo.Parameters.CodTipoApl_aplt)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		
		Return cmd	
	End Function

	''' <summary>
	''' This is the one place that lists the full column parameter set, shared by the insert and
	''' update commands. The order of the appends is the column order of the generated INSERT.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
	
		cmd.Parameters.Append(_AplicacaoTipo.Parameters.CodTipoApl_aplt)
		cmd.Parameters.Append(_AplicacaoTipo.Parameters.Descr_aplt)
		cmd.Parameters.Append(_AplicacaoTipo.Parameters.CodMovAplic_aplt)
		cmd.Parameters.Append(_AplicacaoTipo.Parameters.CodMovResg_aplt)
		cmd.Parameters.Append(_AplicacaoTipo.Parameters.CodMovRend_aplt)
	
	End Sub

	''' <summary>
	''' "Dim keys(0)" gives an array with a single element, so the key is the single column
	''' CodTipoApl_aplt.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Dim keys(0) As String
		keys(0) = ColumnNames.CodTipoApl_aplt
		Return keys
	End Function
	
	''' <summary>
	''' Moves the cursor to the row at the zero-based Index by rewinding and stepping forward, so
	''' each call costs up to RowCount moves. Out-of-range values are clamped rather than rejected.
	''' For example, with RowCount = 3, Item(1) stops on the second row, Item(-2) stops on the first
	''' row and Item(7) steps twice, to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
	
		' When RowCount is 0, any Index of 0 or more lands here, and the loop "0 To -2" runs zero
		' times, so the cursor is only rewound.
		If (Index >= MyBase.RowCount) Then
			MyBase.Rewind()
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf (Index <= 0) Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' On first access the proxy is created and passed to Query.SetJoins, so the query and callers
	''' share this one proxy instance.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If Me._joins Is Nothing Then
				Me._joins = new JoinsProxy()
				MyBase.Query.SetJoins(Me._joins)
			End If
			Return Me._joins
		End Get
	End Property

	''' <summary>
	''' The catch only rethrows, so any validation exception reaches the caller unchanged.
	''' </summary>
	Private Sub ValidaDados(objAplicacaoTipoInfo As AplicacaoTipoInfo)
		Try
			ValidaDadosNotNull(objAplicacaoTipoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(CodTipoApl_aplt As String)
	End Sub


	''' <summary>
	''' Every property is checked before anything is thrown, so one exception names all the missing
	''' columns. For example, if Descr_aplt and CodMovRend_aplt are Nothing, the message argument is
	''' "Descr_aplt,CodMovRend_aplt,", trailing comma included. Only Nothing fails this check, so an
	''' empty string passes.
	''' </summary>
	Private Sub ValidaDadosNotNull(objAplicacaoTipoInfo As AplicacaoTipoInfo)
		Dim MensagemErro As String = ""
		
		Try

			If objAplicacaoTipoInfo.CodTipoApl_aplt Is Nothing Then 
				MensagemErro = MensagemErro + "CodTipoApl_aplt,"
			End If
			If objAplicacaoTipoInfo.Descr_aplt Is Nothing Then 
				MensagemErro = MensagemErro + "Descr_aplt,"
			End If
			If objAplicacaoTipoInfo.CodMovAplic_aplt Is Nothing Then 
				MensagemErro = MensagemErro + "CodMovAplic_aplt,"
			End If
			If objAplicacaoTipoInfo.CodMovResg_aplt Is Nothing Then 
				MensagemErro = MensagemErro + "CodMovResg_aplt,"
			End If
			If objAplicacaoTipoInfo.CodMovRend_aplt Is Nothing Then 
				MensagemErro = MensagemErro + "CodMovRend_aplt,"
			End If
			If MensagemErro <> "" then 
				Throw New ExceptionValoresInvalidos("",MensagemErro)
			end if 
		Catch ex As Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' This is an upsert against the loaded rows. When rows exist, FindByPrimaryKey moves to the
	''' matching key, and a new row is added only if the view ends at EOF. Otherwise the found row
	''' is overwritten by the assignments below. With no rows loaded a new row is always added.
	''' </summary>
	Public Overloads Sub AddNew(objAplicacaoTipoInfo As AplicacaoTipoInfo)
		Try
			ValidaDados(objAplicacaoTipoInfo)
				
			If Not Me.RowCount = 0 Then
				Me.FindByPrimaryKey(objAplicacaoTipoInfo)
				if Me.DefaultView.EOF then 
					MyBase.AddNew()
				End if
			Else
				MyBase.AddNew()
			End If

			' These assignments write to whichever row is current after the branch above, either
			' the new row or the found one.
			Me.CodTipoApl_aplt = objAplicacaoTipoInfo.CodTipoApl_aplt
			Me.Descr_aplt = objAplicacaoTipoInfo.Descr_aplt
			Me.CodMovAplic_aplt = objAplicacaoTipoInfo.CodMovAplic_aplt
			Me.CodMovResg_aplt = objAplicacaoTipoInfo.CodMovResg_aplt
			Me.CodMovRend_aplt = objAplicacaoTipoInfo.CodMovRend_aplt
			

		Catch ex As Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Validation runs before the base insert, so an info with any Nothing column is rejected
	''' before the base sees it.
	''' </summary>
	Public Sub Insert(objAplicacaoTipoInfo As AplicacaoTipoInfo)
		Try
			ValidaDados(objAplicacaoTipoInfo)			
			MyBase.Insert(objAplicacaoTipoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' The same validation guards the base update.
	''' </summary>
	Public Sub Alter(objAplicacaoTipoInfo As AplicacaoTipoInfo)
		Try
			ValidaDados(objAplicacaoTipoInfo)
			MyBase.Alter(objAplicacaoTipoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Wraps the key in an otherwise empty info and delegates to the info overload. That overload
	''' does not call ValidaDados, so the Nothing values in the other fields raise no error.
	''' </summary>
	Public Sub Delete(CodTipoApl_aplt As String)
		Try
			ValidaDELETE(CodTipoApl_aplt)
			Dim objAplicacaoTipoInfo As New AplicacaoTipoInfo()
			objAplicacaoTipoInfo.CodTipoApl_aplt = CodTipoApl_aplt
			Me.Delete(objAplicacaoTipoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' The row is first deleted through the base. If rows are loaded, the matching local row is
	''' also removed and accepted, so the in-memory view matches the table. Position and filter are
	''' saved before FindByPrimaryKey moves the cursor and are restored afterwards. A key not
	''' present locally only skips the local removal.
	''' </summary>
	Public Sub Delete(objAplicacaoTipoInfo As AplicacaoTipoInfo)
		Dim oAplicacaoTipo as New AplicacaoTipo()
		Try
			ValidaDELETE(objAplicacaoTipoInfo.CodTipoApl_aplt)
			MyBase.Delete(objAplicacaoTipoInfo)
			
			If Not Me.RowCount = 0 Then
				Me.ArmazenarPosicaoEFiltro()

				' The lookup gets a fresh info that carries only the key value.
				Dim key As New AplicacaoTipoInfo()
				key.CodTipoApl_aplt = objAplicacaoTipoInfo.CodTipoApl_aplt
				Me.FindByPrimaryKey(key)
				
				if not Me.DefaultView.EOF then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent) 
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				end if
				Me.RestaurarPosicaoFiltro()
			End If	
				
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' When the view is at BOF or EOF there is no current row, and the info is returned exactly as
	''' its constructor left it. Otherwise all five columns are copied from the current row.
	''' </summary>
	Public function GetInfoData() As AplicacaoTipoInfo
		Dim objAplicacaoTipoInfo As New AplicacaoTipoInfo()
		
		if not Me.DefaultView.EOF AndAlso not Me.DefaultView.BOF  then
			objAplicacaoTipoInfo.CodTipoApl_aplt = Me.CodTipoApl_aplt
			objAplicacaoTipoInfo.Descr_aplt = Me.Descr_aplt
			objAplicacaoTipoInfo.CodMovAplic_aplt = Me.CodMovAplic_aplt
			objAplicacaoTipoInfo.CodMovResg_aplt = Me.CodMovResg_aplt
			objAplicacaoTipoInfo.CodMovRend_aplt = Me.CodMovRend_aplt
		End if
		Return objAplicacaoTipoInfo
	End Function


    ''' <summary>
    ''' Each property calls the parameter factory on every access, so nothing is cached here. The
    ''' key is VarChar(5) and the other columns are VarChar(30). The "@" prefix is what the insert
    ''' and join code strips to recover column names.
    ''' </summary>
    <ComVisible(False)>
	Public Class Parameters
		
		Public Shared ReadOnly Property CodTipoApl_aplt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodTipoApl_aplt", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Descr_aplt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_aplt", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property CodMovAplic_aplt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodMovAplic_aplt", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property CodMovResg_aplt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodMovResg_aplt", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property CodMovRend_aplt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodMovRend_aplt", SqlDbType.VarChar, 30)
			End Get
		End Property

	End Class

	''' <summary>
	''' COM-visible counterpart of ColumnNames. It exposes the same strings as instance properties
	''' because ColumnNames is hidden from COM.
	''' </summary>
	<ComClass()> _
	Public Class AplicacaoTipoColumnNames
        
		Public ReadOnly Property CodTipoApl_aplt As String
			Get
				Return "CodTipoApl_aplt"
			End Get
		End Property

		Public ReadOnly Property Descr_aplt As String
			Get
				Return "Descr_aplt"
			End Get
		End Property

		Public ReadOnly Property CodMovAplic_aplt As String
			Get
				Return "CodMovAplic_aplt"
			End Get
		End Property

		Public ReadOnly Property CodMovResg_aplt As String
			Get
				Return "CodMovResg_aplt"
			End Get
		End Property

		Public ReadOnly Property CodMovRend_aplt As String
			Get
				Return "CodMovRend_aplt"
			End Get
		End Property

	End Class


    ''' <summary>
    ''' Column names as compile-time constants, used for field access, null checks, the primary key
    ''' and where, aggregate and join keys.
    ''' </summary>
    <ComVisible(False)>
	Public Class ColumnNames
		
		Public Const CodTipoApl_aplt As String = "CodTipoApl_aplt"
	
		Public Const Descr_aplt As String = "Descr_aplt"
	
		Public Const CodMovAplic_aplt As String = "CodMovAplic_aplt"
	
		Public Const CodMovResg_aplt As String = "CodMovResg_aplt"
	
		Public Const CodMovRend_aplt As String = "CodMovRend_aplt"
	
	End Class

	''' <summary>
	''' Private container for the per-column field slots handed to GetField.
	''' </summary>
	Private Class MyFields
		
	
		Public Property CodTipoApl_aplt As UAUADODB.Field
		
	
		Public Property Descr_aplt As UAUADODB.Field
		
	
		Public Property CodMovAplic_aplt As UAUADODB.Field
		
	
		Public Property CodMovResg_aplt As UAUADODB.Field
		
	
		Public Property CodMovRend_aplt As UAUADODB.Field
		

	End Class


    ''' <summary>
    ''' Each column property creates its where parameter once, through TearOff, and caches it.
    ''' Repeated reads of the same column therefore register only one Equal condition on the
    ''' entity's Query.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

		''' <summary>
		''' Created once per clause and shared by all column properties.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				if me._tearOff Is Nothing then
					me._tearOff = new TearOffWhereParameter(me)
				end if

				return me._tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter


		Private _CodTipoApl_aplt_W As WhereParameter = Nothing
		''' <summary>
		''' The first read registers a condition, and later reads return the cached parameter until
		''' WhereClauseReset runs.
		''' </summary>
		Public ReadOnly Property CodTipoApl_aplt As WhereParameter 
			Get
				If _CodTipoApl_aplt_W Is Nothing Then
					_CodTipoApl_aplt_W = TearOff.CodTipoApl_aplt
				End If
				Return _CodTipoApl_aplt_W
			End Get
		End Property

		Private _Descr_aplt_W As WhereParameter = Nothing
		Public ReadOnly Property Descr_aplt As WhereParameter 
			Get
				If _Descr_aplt_W Is Nothing Then
					_Descr_aplt_W = TearOff.Descr_aplt
				End If
				Return _Descr_aplt_W
			End Get
		End Property

		Private _CodMovAplic_aplt_W As WhereParameter = Nothing
		Public ReadOnly Property CodMovAplic_aplt As WhereParameter 
			Get
				If _CodMovAplic_aplt_W Is Nothing Then
					_CodMovAplic_aplt_W = TearOff.CodMovAplic_aplt
				End If
				Return _CodMovAplic_aplt_W
			End Get
		End Property

		Private _CodMovResg_aplt_W As WhereParameter = Nothing
		Public ReadOnly Property CodMovResg_aplt As WhereParameter 
			Get
				If _CodMovResg_aplt_W Is Nothing Then
					_CodMovResg_aplt_W = TearOff.CodMovResg_aplt
				End If
				Return _CodMovResg_aplt_W
			End Get
		End Property

		Private _CodMovRend_aplt_W As WhereParameter = Nothing
		Public ReadOnly Property CodMovRend_aplt As WhereParameter 
			Get
				If _CodMovRend_aplt_W Is Nothing Then
					_CodMovRend_aplt_W = TearOff.CodMovRend_aplt
				End If
				Return _CodMovRend_aplt_W
			End Get
		End Property

		''' <summary>
		''' The caches and the query's where list must be cleared together. Flushing alone would
		''' leave cached parameters that are no longer registered, and clearing the caches alone
		''' would leave the old conditions in the query.
		''' </summary>
		Public Sub WhereClauseReset()

		_CodTipoApl_aplt_W = Nothing
		_Descr_aplt_W = Nothing
		_CodMovAplic_aplt_W = Nothing
		_CodMovResg_aplt_W = Nothing
		_CodMovRend_aplt_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity

    ''' <summary>
    ''' Every property read here creates and registers a new WhereParameter, with no caching.
    ''' Reading TearOff directly twice for one column adds two conditions.
    ''' </summary>
    <ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property CodTipoApl_aplt() As WhereParameter
				Get
					' The condition uses Equal and the column's parameter definition, and it is
					' registered under the entity's QuerySource.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTipoApl_aplt, Parameters.CodTipoApl_aplt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_aplt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_aplt, Parameters.Descr_aplt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodMovAplic_aplt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodMovAplic_aplt, Parameters.CodMovAplic_aplt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodMovResg_aplt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodMovResg_aplt, Parameters.CodMovResg_aplt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodMovRend_aplt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodMovRend_aplt, Parameters.CodMovRend_aplt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

    
			Private _clause as WhereClause
		End Class
	End Class


	'''<summary>
	'''Agregados similares a Sum, Avg, Max etc.
	'''</summary>
    <ComVisible(False)>
	Public Class AggregateClause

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

		Private _CodTipoApl_aplt_W As AggregateParameter = Nothing
		Private _Descr_aplt_W As AggregateParameter = Nothing
		Private _CodMovAplic_aplt_W As AggregateParameter = Nothing
		Private _CodMovResg_aplt_W As AggregateParameter = Nothing
		Private _CodMovRend_aplt_W As AggregateParameter = Nothing

		''' <summary>
		''' The first read registers an aggregate parameter through TearOff, and later reads return
		''' the cached one until AggregateClauseReset runs.
		''' </summary>
		Public ReadOnly Property CodTipoApl_aplt() As AggregateParameter
			Get
				If _CodTipoApl_aplt_W Is Nothing Then
					_CodTipoApl_aplt_W = TearOff.CodTipoApl_aplt
				End If
				Return _CodTipoApl_aplt_W
			End Get
		End Property

		Public ReadOnly Property Descr_aplt() As AggregateParameter
			Get
				If _Descr_aplt_W Is Nothing Then
					_Descr_aplt_W = TearOff.Descr_aplt
				End If
				Return _Descr_aplt_W
			End Get
		End Property

		Public ReadOnly Property CodMovAplic_aplt() As AggregateParameter
			Get
				If _CodMovAplic_aplt_W Is Nothing Then
					_CodMovAplic_aplt_W = TearOff.CodMovAplic_aplt
				End If
				Return _CodMovAplic_aplt_W
			End Get
		End Property

		Public ReadOnly Property CodMovResg_aplt() As AggregateParameter
			Get
				If _CodMovResg_aplt_W Is Nothing Then
					_CodMovResg_aplt_W = TearOff.CodMovResg_aplt
				End If
				Return _CodMovResg_aplt_W
			End Get
		End Property

		Public ReadOnly Property CodMovRend_aplt() As AggregateParameter
			Get
				If _CodMovRend_aplt_W Is Nothing Then
					_CodMovRend_aplt_W = TearOff.CodMovRend_aplt
				End If
				Return _CodMovRend_aplt_W
			End Get
		End Property

		''' <summary>
		''' Clears the cached parameters and the query's aggregate list together, for the same
		''' reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_CodTipoApl_aplt_W = Nothing
		_Descr_aplt_W = Nothing
		_CodMovAplic_aplt_W = Nothing
		_CodMovResg_aplt_W = Nothing
		_CodMovRend_aplt_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity

    ''' <summary>
    ''' Each read creates a new AggregateParameter and adds it to the entity's Query without
    ''' caching.
    ''' </summary>
    <ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property CodTipoApl_aplt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTipoApl_aplt, Parameters.CodTipoApl_aplt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_aplt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_aplt, Parameters.Descr_aplt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodMovAplic_aplt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodMovAplic_aplt, Parameters.CodMovAplic_aplt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodMovResg_aplt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodMovResg_aplt, Parameters.CodMovResg_aplt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodMovRend_aplt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodMovRend_aplt, Parameters.CodMovRend_aplt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	End Class

    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list. Conditions live in the JoinParameter's
    ''' JoinConditions dictionary, and the _J fields only cache references to them.
    ''' </summary>
    <ComVisible(False)>
	Public Class JoinClause
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter	
		End Sub

		''' <summary>
		''' The tear-off receives the JoinParameter itself, so conditions it adds go straight into
		''' the shared dictionary.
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
		''' Usado para Adicionar Um Result Column que faça referências a coluna de uma tabela joinada
		''' </summary>
		''' <param name="ColumnName"></param>
		Public Sub AddResultColumn(ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the dictionary and the cached references together, so no property returns a
		''' condition that was removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._CodTipoApl_aplt_J = Nothing
			Me._Descr_aplt_J = Nothing
			Me._CodMovAplic_aplt_J = Nothing
			Me._CodMovResg_aplt_J = Nothing
			Me._CodMovRend_aplt_J = Nothing
		End Sub

		''' <summary>
		''' Usado Para expressar uma condição de comparação de duas Colunas com JoinParameter
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim ColumnCampo As String

			If FromJoinClause Is Nothing Then
				ColumnCampo = ColumnParameter.Name.Replace("@", "")
			Else
				ColumnCampo = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			Dim m As JoinCondition
			If Me._joinparameter.JoinConditions.ContainsKey(ColumnCampo) Then
				m = Me._joinparameter.JoinConditions(ColumnCampo)
			Else
				m = New JoinCondition(ColumnCampo, ColumnParameter, String.Empty, Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(m)
			End If
			Return m
		End Function
	
	
		''' <summary>
		''' The first read finds or creates the condition through TearOff, and later reads return
		''' the cached reference.
		''' </summary>
		Public ReadOnly Property CodTipoApl_aplt() As JoinCondition
			Get
				If _CodTipoApl_aplt_J Is Nothing Then
					_CodTipoApl_aplt_J = TearOff.CodTipoApl_aplt
				End If
				Return _CodTipoApl_aplt_J
			End Get
		End Property

		Public ReadOnly Property Descr_aplt() As JoinCondition
			Get
				If _Descr_aplt_J Is Nothing Then
					_Descr_aplt_J = TearOff.Descr_aplt
				End If
				Return _Descr_aplt_J
			End Get
		End Property

		Public ReadOnly Property CodMovAplic_aplt() As JoinCondition
			Get
				If _CodMovAplic_aplt_J Is Nothing Then
					_CodMovAplic_aplt_J = TearOff.CodMovAplic_aplt
				End If
				Return _CodMovAplic_aplt_J
			End Get
		End Property

		Public ReadOnly Property CodMovResg_aplt() As JoinCondition
			Get
				If _CodMovResg_aplt_J Is Nothing Then
					_CodMovResg_aplt_J = TearOff.CodMovResg_aplt
				End If
				Return _CodMovResg_aplt_J
			End Get
		End Property

		Public ReadOnly Property CodMovRend_aplt() As JoinCondition
			Get
				If _CodMovRend_aplt_J Is Nothing Then
					_CodMovRend_aplt_J = TearOff.CodMovRend_aplt
				End If
				Return _CodMovRend_aplt_J
			End Get
		End Property


		Private _CodTipoApl_aplt_J As JoinCondition = Nothing
		Private _Descr_aplt_J As JoinCondition = Nothing
		Private _CodMovAplic_aplt_J As JoinCondition = Nothing
		Private _CodMovResg_aplt_J As JoinCondition = Nothing
		Private _CodMovRend_aplt_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

    ''' <summary>
    ''' Each property is find-or-create by bare column name. A new condition uses Equal and the
    ''' table name "AplicacaoTipo", and repeated reads return the same stored condition.
    ''' </summary>
    <ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property CodTipoApl_aplt() As JoinCondition
				Get
					Dim JCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodTipoApl_aplt) Then
						JCondition = Me._clause.JoinConditions(ColumnNames.CodTipoApl_aplt)
					Else
						JCondition = New JoinCondition(ColumnNames.CodTipoApl_aplt, Parameters.CodTipoApl_aplt,String.empty,WhereParameter.Operand.Equal,false,Nothing,"AplicacaoTipo")
						Me._clause.AddJoinCondition(JCondition)
					End If
					
					return JCondition
				End Get
			End Property

			Public ReadOnly Property Descr_aplt() As JoinCondition
				Get
					Dim JCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descr_aplt) Then
						JCondition = Me._clause.JoinConditions(ColumnNames.Descr_aplt)
					Else
						JCondition = New JoinCondition(ColumnNames.Descr_aplt, Parameters.Descr_aplt,String.empty,WhereParameter.Operand.Equal,false,Nothing,"AplicacaoTipo")
						Me._clause.AddJoinCondition(JCondition)
					End If
					
					return JCondition
				End Get
			End Property

			Public ReadOnly Property CodMovAplic_aplt() As JoinCondition
				Get
					Dim JCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodMovAplic_aplt) Then
						JCondition = Me._clause.JoinConditions(ColumnNames.CodMovAplic_aplt)
					Else
						JCondition = New JoinCondition(ColumnNames.CodMovAplic_aplt, Parameters.CodMovAplic_aplt,String.empty,WhereParameter.Operand.Equal,false,Nothing,"AplicacaoTipo")
						Me._clause.AddJoinCondition(JCondition)
					End If
					
					return JCondition
				End Get
			End Property

			Public ReadOnly Property CodMovResg_aplt() As JoinCondition
				Get
					Dim JCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodMovResg_aplt) Then
						JCondition = Me._clause.JoinConditions(ColumnNames.CodMovResg_aplt)
					Else
						JCondition = New JoinCondition(ColumnNames.CodMovResg_aplt, Parameters.CodMovResg_aplt,String.empty,WhereParameter.Operand.Equal,false,Nothing,"AplicacaoTipo")
						Me._clause.AddJoinCondition(JCondition)
					End If
					
					return JCondition
				End Get
			End Property

			Public ReadOnly Property CodMovRend_aplt() As JoinCondition
				Get
					Dim JCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodMovRend_aplt) Then
						JCondition = Me._clause.JoinConditions(ColumnNames.CodMovRend_aplt)
					Else
						JCondition = New JoinCondition(ColumnNames.CodMovRend_aplt, Parameters.CodMovRend_aplt,String.empty,WhereParameter.Operand.Equal,false,Nothing,"AplicacaoTipo")
						Me._clause.AddJoinCondition(JCondition)
					End If
					
					return JCondition
				End Get
			End Property

			Private _clause as JoinParameter
		End Class
	End Class
	

    ''' <summary>
    ''' Alias-indexed view over the base join list.
    ''' </summary>
    <ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns a new JoinClause on every lookup, so its cached _J fields do not survive between
		''' lookups. The conditions persist in the JoinParameter, and an unknown alias returns
		''' Nothing.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return nothing
			End Get		
		End Property
	End Class	

	''' <summary>
	''' These three helpers stay Nothing until their properties are first read, and each is then
	''' reused for the life of the entity.
	''' </summary>
	Private _whereClause As WhereClause=Nothing
	Private _aggregateClause As AggregateClause=Nothing	
	Private _joins As JoinsProxy = Nothing	
	End Class
