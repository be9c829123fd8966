' Data access for the UsuarioMobile table, which has two columns: a login key and a registration
' date. Rows are loaded with SQL text into an ADO recordset held by SqlClientEntity, read and
' written through typed and string properties, and saved through insert, update and delete
' commands built here on request from the base class. Where, Aggregate and Joins are lazily
' created builders that register parameters on the base Query before a load. The UsuarioMobileInfo
' overloads run ValidaDados first and then hand the info object to the matching base method.
#Region "Includes"
Imports System.Collections.Specialized
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports System.Text
#End Region

Public MustInherit Class _UsuarioMobile
	Inherits SqlClientEntity

	''' <summary>
	''' QuerySource must be set before any load or command is built, because every SQL string below
	''' is built from it.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "UsuarioMobile"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row with no parameters; paramList is passed as Nothing because the text has no
	''' placeholders.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim paramList As ListDictionary = Nothing
		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, UAUADODB.CommandTypeEnum.adCmdText)
		
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Login_usrm As String) As Boolean

		Dim paramList As ListDictionary = New ListDictionary()
		Dim wherePK as String = ""
		
		paramList.Add(_UsuarioMobile.Parameters.Login_usrm, Login_usrm)

		Dim sqlAccessType as String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)

		' wherePK is still empty here, so this line ends at "WHERE " and the key condition is
		' added only once, when the return statement concatenates it.
		sqlAccessType &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePK
		wherePK = GetWherePrimaryKey()
	
		Return MyBase.LoadFromSql(sqlAccessType + wherePK, paramList, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	#Region "Parameters"
	<System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters 
		
		''' <summary>
		''' Each read calls CriaADODBAParameter again rather than returning a cached object; the
		''' name, SqlDbType and size (8 for the login, 0 for the date) are fixed here.
		''' </summary>
		Public Shared ReadOnly Property Login_usrm As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Login_usrm", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_usrm As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_usrm", SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class
	#End Region	

	#Region "ColumnNames"

	''' <summary>
	''' Created on the first ColumnNamesCOM call and then reused for the life of the entity.
	''' </summary>
	Private aui As UsuarioMobileColumnNames

	Public Function ColumnNamesCOM() as UsuarioMobileColumnNames
		If aui Is Nothing then
			aui = new UsuarioMobileColumnNames()
		End If
		return aui
	End Function

	<System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames
		
		Public Const Login_usrm As String = "Login_usrm"
		Public Const DataCad_usrm As String = "DataCad_usrm"

	End Class
	#End Region	
	
	#Region "Properties" 
		''' <summary>
		''' Typed accessors read and write the current row of the recordset, so they act on
		''' whichever row the cursor is on.
		''' </summary>
		Public Overridable Property Login_usrm As String
			Get
				Return MyBase.GetString(ColumnNames.Login_usrm)
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(ColumnNames.Login_usrm, Value)
			End Set
		End Property

		Public Overridable Property DataCad_usrm As DateTime
			Get
				Return MyBase.GetDateTime(ColumnNames.DataCad_usrm)
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(ColumnNames.DataCad_usrm, Value)
			End Set
		End Property

	#End Region  
	
	#Region "String Properties"
	
		''' <summary>
		''' String form of the login: a null column reads as String.Empty instead of raising an
		''' error.
		''' </summary>
		Public Overridable Property s_Login_usrm As String
			Get
				If Me.IsColumnNull(ColumnNames.Login_usrm) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(ColumnNames.Login_usrm)
				End If
			End Get
			Set(ByVal Value As String)
				' An empty string is stored as a database null, so a login of "" can never be
				' saved through this setter.
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Login_usrm)
				Else
					Me.Login_usrm = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property
		
		''' <summary>
		''' String form of the date; a null column reads as String.Empty, and any other value is
		''' formatted by GetDateTimeAsString.
		''' </summary>
		Public Overridable Property s_DataCad_usrm As String
			Get
				If Me.IsColumnNull(ColumnNames.DataCad_usrm) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(ColumnNames.DataCad_usrm)
				End If
			End Get
			Set(ByVal Value As String)
				' Empty input nulls the column; other text is parsed by SetDateTimeAsString and
				' then goes through the typed DataCad_usrm setter.
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.DataCad_usrm)
				Else
					Me.DataCad_usrm = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property

	#End Region  	
	
	#Region "Where Clause"
	''' <summary>
	''' One WhereClause per entity, so parameters cached inside it stay attached to this entity's
	''' Query until WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If me._whereClause Is Nothing Then
				me._whereClause = New WhereClause(me)
			End If
			Return me._whereClause
		End Get
	End Property
	
	Private _whereClause as WhereClause = Nothing
	#End Region	

	#Region "Aggregate Clause"
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If me._aggregateClause Is Nothing Then
				me._aggregateClause = New AggregateClause(me)
			End If
			Return me._aggregateClause
		End Get
	End Property
	
	Private _aggregateClause as AggregateClause = Nothing
	#End Region	  
	
	''' <summary>
	''' Column list and placeholder list are built from the same parameter collection, so their
	''' order always matches the order of the appended parameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		Dim paramNames As StringBuilder = New StringBuilder()
		Dim Values As StringBuilder = New StringBuilder()
    
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
  
		' Strips "@" so "@Login_usrm" becomes the column "[Login_usrm]", and adds one "?"
		' placeholder for each parameter.
		For Each p As Parameter In cmd.Parameters
			paramNames.Append("[")
			paramNames.Append(p.Name.Replace("@", ""))
			paramNames.Append("],")
			Values.Append("?,")
		Next p
    
		' ToString(0, Length - 1) drops the trailing comma, giving "INSERT INTO [UsuarioMobile]
		' ([Login_usrm],[DataCad_usrm]) VALUES (?,?)". CreateParameters always adds two
		' parameters, so the lengths are never zero here.
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, paramNames.ToString(0, paramNames.Length - 1), Values.ToString(0, Values.Length - 1))     
    
		Return cmd
		
	End Function

	''' <summary>
	''' Both columns are appended as parameters, and GetSQLUpdate builds the statement text from
	''' that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)
   
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		
		Return cmd

	End Function
	
	''' <summary>
	''' Only the key parameter is appended, because the DELETE needs nothing but the primary-key
	''' condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
		Dim s as StringBuilder = New StringBuilder()
			
		Dim cmd as UAUADODB.Command = New UAUADODB.Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.Login_usrm)

		' The declaration prefix is generated from the command's parameters and placed ahead of
		' the DELETE text.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
		
		Return cmd
		
	End Function
	
	''' <summary>
	''' Shared by insert and update; the order of the appends here sets the column order in both
	''' statements.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	
		cmd.Parameters.Append(Parameters.Login_usrm)
		cmd.Parameters.Append(Parameters.DataCad_usrm)

	End Sub

	''' <summary>
	''' Login_usrm is the only key column, and the key lookups and WHERE conditions in this class
	''' are built from this one column.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.Login_usrm}
	End Function

	Public Sub Item(ByVal Index As Integer) 
	
		' An index at or past RowCount moves RowCount - 1 steps from the first row, to the last
		' row.
		' Zero or a negative index stays on the first row. Index 2 rewinds and moves twice,
		' reaching the third row.
		If (Index >= Me.RowCount) Then
			me.Rewind()
			For i As Integer = 0 To Me.RowCount -2 
				me.MoveNext()
			Next i
		ElseIf Index <= 0 Then
			me.Rewind()
		Else
			me.Rewind()
			For i As Integer = 0 To Index -1 
				me.MoveNext()
			Next i
		End If
		
	End Sub

#Region "Query Logic"

	''' <summary>
	''' Built once and passed to Query.SetJoins when created, so later joins added through this
	''' proxy are seen by the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If Me._joins Is Nothing Then
				_joins = new JoinsProxy()
				Me.Query.SetJoins(_joins)                
			End If
			Return Me._joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing    

	<System.Runtime.InteropServices.ComVisible(False)> Public class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Public Sub New()
			MyBase.New()
		End Sub

		''' <summary>
		''' Each call wraps the stored JoinParameter in a new JoinClause, so fields cached on one
		''' wrapper are not shared with the next. The TearOff still finds existing conditions by
		''' key, so the same JoinCondition comes back. Returns Nothing for an unknown alias.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property        

	End Class
    
	<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause
		
		Public Sub New(Byval JParameter as Talledex.UAU.DAL.JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
    
		Public Sub AddResultColumn(byVal ColumnName as String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub        
		
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' The cached conditions are cleared together with the list; otherwise the properties would
		''' keep returning conditions that are no longer in JoinConditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Login_usrm_J = Nothing
			Me._DataCad_usrm_J = Nothing
		End Sub
		
		''' <summary>
		''' Finds or creates a join condition keyed by column text. Without a source clause the key
		''' is the bare column, such as "Login_usrm". With a source clause of alias "U" it is
		''' "[U].[Login_usrm]". When the key already exists, the existing condition is returned and
		''' Operand is ignored.
		''' </summary>
		Public Function AddJoinCondition( FromJoinClause as JoinClause, ByVal ColumnParameter as Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
			Dim currentColumnJoin as String
			If FromJoinClause Is Nothing then
				currentColumnJoin = ColumnParameter.Name.Replace("@","")
			Else
				currentColumnJoin = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If

			Dim jc as JoinCondition
			If Me._joinparameter.JoinConditions.ContainsKey(currentColumnJoin) Then
				jc = Me._joinparameter.JoinConditions(currentColumnJoin)
			Else
				jc = new JoinCondition(currentColumnJoin, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(jc)
			End If
			Return jc
		End Function			    

		''' <summary>
		''' Cached after the first read; TearOff.Login_usrm adds the condition to the join parameter
		''' only if that key is missing.
		''' </summary>
		Public ReadOnly Property Login_usrm() As JoinCondition 
			Get
				If _Login_usrm_J Is Nothing Then
					_Login_usrm_J = TearOff.Login_usrm
				End If
				Return _Login_usrm_J
			End Get
		End Property

		Public ReadOnly Property DataCad_usrm() As JoinCondition 
			Get
				If _DataCad_usrm_J Is Nothing Then
					_DataCad_usrm_J = TearOff.DataCad_usrm
				End If
				Return _DataCad_usrm_J
			End Get
		End Property

		Private _Login_usrm_J As JoinCondition = Nothing
		Private _DataCad_usrm_J As JoinCondition = Nothing
		Private _joinparameter As Talledex.UAU.DAL.JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Looks up or adds conditions keyed by bare column name, with the table name
		''' "UsuarioMobile" passed to the JoinCondition constructor.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public class TearOffJoinParameter

			Public Sub New(Byval clause as Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Login_usrm() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					' The lookup by key means repeated reads never add a second condition for the
					' same column.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Login_usrm) then
						where = Me._clause.JoinConditions(ColumnNames.Login_usrm)
					Else
						where = New JoinCondition(ColumnNames.Login_usrm, Parameters.Login_usrm, "", WhereParameter.Operand.Equal, False, Nothing, "UsuarioMobile")
						Me._clause.AddJoinCondition(where)
					End If
      
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_usrm() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_usrm) then
						where = Me._clause.JoinConditions(ColumnNames.DataCad_usrm)
					Else
						where = New JoinCondition(ColumnNames.DataCad_usrm, Parameters.DataCad_usrm, "", WhereParameter.Operand.Equal, False, Nothing, "UsuarioMobile")
						Me._clause.AddJoinCondition(where)
					End If
      
					Return where
				End Get
			End Property

			Private _clause as Talledex.UAU.DAL.JoinParameter
		End Class
	End Class

#End Region 'End of Query Logic 

#Region "Fields Provider"

	''' <summary>
	''' COM-visible instance wrapper that returns the same strings as the ColumnNames constants.
	''' </summary>
	<ComClass()> Public Class UsuarioMobileColumnNames

		Public ReadOnly Property Login_usrm() as String
			Get
				Return ColumnNames.Login_usrm
			End Get
		End Property

		Public ReadOnly Property DataCad_usrm() as String
			Get
				Return ColumnNames.DataCad_usrm
			End Get
		End Property

	End Class

	Private fields as MyFields = New MyFields

	Private class MyFields

		Public Property Login_usrm As Field
		Public Property DataCad_usrm As Field

	End Class

#End Region	
   
#Region "ADO Events" 
	''' <summary>
	''' Adds a row only when the recordset is empty or FindByPrimaryKey leaves the view at EOF.
	''' Otherwise no row is added, and the two assignments at the end write into the row the cursor
	''' is then on.
	''' </summary>
	Public Overloads Sub AddNew(objUsuarioMobileInfo As UsuarioMobileInfo)

		Try
			ValidaDados(objUsuarioMobileInfo)

			' With no rows loaded there is nothing to search, so the key lookup is skipped and a
			' row is added directly.
			If (MyBase.RowCount <> 0) Then

				MyBase.FindByPrimaryKey(objUsuarioMobileInfo)

				If ((Me.DefaultView.EOF)) Then
					MyBase.AddNew()
				Else
					'Objeto ja existe
					'Nao faz nada
				End If
			Else

				MyBase.AddNew()

			End If

			' These assignments run on both paths, so a matched row has its values overwritten in
			' memory.
			Me.Login_usrm = objUsuarioMobileInfo.Login_usrm
			Me.DataCad_usrm = objUsuarioMobileInfo.DataCad_usrm
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validation runs first, so missing values raise ExceptionValoresInvalidos before anything
	''' reaches the base Insert.
	''' </summary>
	Public Sub Insert(objUsuarioMobileInfo As UsuarioMobileInfo)

		Try
			ValidaDados(objUsuarioMobileInfo)

			MyBase.Insert(objUsuarioMobileInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Same order as Insert: ValidaDados, then the base Alter.
	''' </summary>
	Public Sub Alter(objUsuarioMobileInfo As UsuarioMobileInfo)

		Try
			ValidaDados(objUsuarioMobileInfo)

			MyBase.Alter(objUsuarioMobileInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Builds an info object that carries only the key, which is all the overload below reads.
	''' </summary>
	Public Sub Delete(Login_usrm As String)
		Try
			ValidaDELETE(Login_usrm)

			Dim objUsuarioMobileInfo As New UsuarioMobileInfo
			objUsuarioMobileInfo.Login_usrm = Login_usrm
			Me.Delete(objUsuarioMobileInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class and then also removes the matching row from the in-memory
	''' view, so the loaded recordset stays in step with the table.
	''' </summary>
	Public Sub Delete(objUsuarioMobileInfo As UsuarioMobileInfo)
		Dim banco As New UsuarioMobile
		Try
			ValidaDELETE(objUsuarioMobileInfo.Login_usrm)

			MyBase.Delete(objUsuarioMobileInfo)
			' The local cleanup runs only when rows are loaded; an empty recordset has nothing to
			' remove.
			If (MyBase.RowCount <> 0) Then

				' The cursor move done by the key lookup is bracketed by ArmazenarPosicaoEFiltro
				' and RestaurarPosicaoFiltro.
				MyBase.ArmazenarPosicaoEFiltro()

				Dim objUsuarioMobileInfoLocal As New UsuarioMobileInfo
				objUsuarioMobileInfoLocal.Login_usrm = objUsuarioMobileInfo.Login_usrm

				MyBase.FindByPrimaryKey(objUsuarioMobileInfoLocal)

				' EOF after the lookup means no loaded row has this key, so nothing is removed
				' locally.
				If (Not Me.DefaultView.EOF) Then
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					' Accepting the change for the current row keeps the local removal from being
					' sent as a second delete later.
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If

				MyBase.RestaurarPosicaoFiltro()

			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDados(objUsuarioMobileInfo As UsuarioMobileInfo)
		Try
			ValidaDadosNotNull(objUsuarioMobileInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(Login_usrm As String)

	End Sub

	''' <summary>
	''' Collects the name of each missing field into one comma-separated string and throws once. For
	''' example, a null login and an unset date give "Login_usrm,DataCad_usrm,".
	''' </summary>
	Private Sub ValidaDadosNotNull(objUsuarioMobileInfo As UsuarioMobileInfo)
		Dim flItensNull As String = ""

		Try

			' Only Nothing counts as missing here, so an empty login string passes this check.
			If (objUsuarioMobileInfo.Login_usrm Is Nothing) Then
				flItensNull &= "Login_usrm,"
			End If

			' #12:00:00 AM# is midnight on the default date, which is the value of a DateTime that
			' was never assigned.
			If (objUsuarioMobileInfo.DataCad_usrm = #12:00:00 AM#) Then
				flItensNull &= "DataCad_usrm,"
			End If

			If (flItensNull <> "") Then
				Throw New ExceptionValoresInvalidos("", flItensNull)
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

#End Region 'End of ADO Events
    
	''' <summary>
	''' Copies the current row into a new UsuarioMobileInfo object, so later changes to that object
	''' do not touch the recordset.
	''' </summary>
	Public Function GetInfoData() as UsuarioMobileInfo

		Dim objUsuarioMobileInfo As New UsuarioMobileInfo
		' Fields are copied only when the view is at neither BOF nor EOF; ADO sets one of them
		' when there is no current row. Otherwise the returned object keeps its default values.
		If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then
			objUsuarioMobileInfo.Login_usrm = Me.Login_usrm
			objUsuarioMobileInfo.DataCad_usrm = Me.DataCad_usrm
			
		End If
		Return objUsuarioMobileInfo
		
	End Function

#Region "Where Clause"
	''' <summary>
	''' Fluent filter builder. Reading a column property adds an Equal WhereParameter to the
	''' entity's Query, and the caller can then set its value or operator.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Cached after the first read, so reading Where.Login_usrm again returns the same
		''' parameter and adds no duplicate condition.
		''' </summary>
		Public ReadOnly Property Login_usrm() As WhereParameter 
			Get
				If _Login_usrm_W Is Nothing Then
					_Login_usrm_W = TearOff.Login_usrm
				End If
				Return _Login_usrm_W
			End Get
		End Property

		Public ReadOnly Property DataCad_usrm() As WhereParameter 
			Get
				If _DataCad_usrm_W Is Nothing Then
					_DataCad_usrm_W = TearOff.DataCad_usrm
				End If
				Return _DataCad_usrm_W
			End Get
		End Property

		Private _Login_usrm_W As WhereParameter = Nothing
		Private _DataCad_usrm_W As WhereParameter = Nothing

		''' <summary>
		''' Clears both the cached parameters and the Query's where list; after this, the next
		''' property read registers a fresh parameter.
		''' </summary>
		Public Sub WhereClauseReset()

			_Login_usrm_W = Nothing
			_DataCad_usrm_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Login_usrm() As WhereParameter
				Get
					' Every read of this TearOff property creates and registers a new parameter,
					' so the caching in WhereClause is what prevents duplicates.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Login_usrm, Parameters.Login_usrm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_usrm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_usrm, Parameters.DataCad_usrm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause as WhereClause
		End Class
#End Region	

	End Class	
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Same pattern as WhereClause, but the parameters are aggregate columns added with
	''' AddAggregateParameter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property
        
		Public ReadOnly Property Login_usrm() As AggregateParameter
			Get
				If _Login_usrm_W Is Nothing Then
					_Login_usrm_W = TearOff.Login_usrm
				End If
				Return _Login_usrm_W
			End Get
		End Property

		Public ReadOnly Property DataCad_usrm() As AggregateParameter
			Get
				If _DataCad_usrm_W Is Nothing Then
					_DataCad_usrm_W = TearOff.DataCad_usrm
				End If
				Return _DataCad_usrm_W
			End Get
		End Property

		Private _Login_usrm_W As AggregateParameter = Nothing
		Private _DataCad_usrm_W As AggregateParameter = Nothing

		''' <summary>
		''' Both caches must be cleared along with the Query's aggregate list, or the properties
		''' would hand back parameters the query no longer holds.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Login_usrm_W = Nothing
			_DataCad_usrm_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Creates and registers a new aggregate parameter on each read; AggregateClause caches
			''' the result so it is registered only once.
			''' </summary>
			Public ReadOnly Property Login_usrm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Login_usrm, Parameters.Login_usrm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_usrm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_usrm, Parameters.DataCad_usrm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause As AggregateClause
		End Class
	End Class	
#End Region	

End Class
