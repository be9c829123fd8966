' Maps rows of the Estruturas table onto a SqlClientEntity. Each of its five columns is exposed
' twice: as a typed property and as a string property in which an empty string stands for a
' database null. Rows are read with SQL text built from QuerySource, or through the Where,
' Aggregate and Joins clause objects, which register their conditions into the entity's Query.
' Rows are changed through AddNew, Insert, Alter and Delete, which take an EstruturasInfo and run
' ValidaDados first. The table key is CodEstru_Est plus Sequencia_Est. The Parameters factory
' supplies the ADO parameters for every command, so its names, types and sizes must match the
' table.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

Public MustInherit Class _Estruturas
	Inherits SqlClientEntity

	Public Sub New() 
		' QuerySource is the table name used in every statement built here and in each
		' WhereParameter registration, so changing it retargets all of them at once.
		Me.QuerySource = "Estruturas"
	End Sub 

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim sqlParameters As ListDictionary = Nothing
		' No parameters are needed for an unfiltered select, so Nothing is passed as the parameter
		' list.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, sqlParameters, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads only the row whose composite key matches. The two parameters are added in the same
	''' order as GetPrimaryKeyFields lists the key columns.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodEstru_Est As Integer, ByVal Sequencia_Est As String) As Boolean

		Dim sqlParameters As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""

		sqlParameters.Add(_Estruturas.Parameters.CodEstru_Est, CodEstru_Est)
		sqlParameters.Add(_Estruturas.Parameters.Sequencia_Est, Sequencia_Est)

		' The text from CriaDeclaracaoParametros goes first, and the SELECT statement is appended
		' after it, so the whole batch is sent as one adCmdText command.
		Dim CmdDeclaraParam As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(sqlParameters)

		' At this point the text ends right after WHERE. The key condition comes from
		' GetWherePrimaryKey on the next step and is joined on in the LoadFromSql call.
		CmdDeclaraParam &= "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey 
		wherePrimaryKey = GetWherePrimaryKey()
		
		Dim loaded As Boolean = LoadFromSql(CmdDeclaraParam & wherePrimaryKey, sqlParameters, CommandTypeEnum.adCmdText)
		Return loaded

	End Function

	#Region "Exposes"
	''' <summary>
	''' Created on first call to ColumnNamesCOM and reused afterwards, so COM callers always get the
	''' same instance from this entity.
	''' </summary>
	Private rs As EstruturasColumnNames
	Public Function ColumnNamesCOM () As EstruturasColumnNames

		If rs Is Nothing Then
			rs = New EstruturasColumnNames()
		End If
		Return rs

	End Function

	''' <summary>
	''' Each typed property passes both its slot in fields and its column name to GetField, then
	''' converts through the base Get or Set helper for the column's type.
	''' </summary>
	Public Overridable Property CodEstru_Est As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodEstru_Est, "CodEstru_Est"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.CodEstru_Est, "CodEstru_Est"), Value)
		End Set

	End Property
	Public Overridable Property Sequencia_Est As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Sequencia_Est, "Sequencia_Est"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Sequencia_Est, "Sequencia_Est"), Value)
		End Set

	End Property
	Public Overridable Property Tipo_Est As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_Est, "Tipo_Est"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Tipo_Est, "Tipo_Est"), Value)
		End Set

	End Property
	Public Overridable Property Descricao_Est As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Descricao_Est, "Descricao_Est"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Descricao_Est, "Descricao_Est"), Value)
		End Set

	End Property
	Public Overridable Property CodItem_Est As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodItem_Est, "CodItem_Est"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CodItem_Est, "CodItem_Est"), Value)
		End Set

	End Property

	''' <summary>
	''' The s_ properties let string-based callers read and write nulls. A null column reads as an
	''' empty string, and assigning an empty string marks the column null instead of converting it.
	''' For example, setting s_Tipo_Est to an empty string nulls Tipo_Est, and reading s_Tipo_Est
	''' back gives the empty string.
	''' </summary>
	Public Overridable Property s_CodEstru_Est As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodEstru_Est) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodEstru_Est, "CodEstru_Est"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodEstru_Est)
			Else
				' A non-empty value is converted by SetIntegerAsString and then stored through the
				' typed CodEstru_Est property, so it uses the same field path as a direct
				' assignment.
				Me.CodEstru_Est = MyBase.SetIntegerAsString(Value)
			End IF
		End Set
	End Property
	Public Overridable Property s_Sequencia_Est As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Sequencia_Est) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Sequencia_Est, "Sequencia_Est"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Sequencia_Est)
			Else
				Me.Sequencia_Est = MyBase.SetStringAsString(Value)
			End IF
		End Set
	End Property
	Public Overridable Property s_Tipo_Est As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Tipo_Est) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tipo_Est, "Tipo_Est"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Tipo_Est)
			Else
				Me.Tipo_Est = MyBase.SetByteAsString(Value)
			End IF
		End Set
	End Property
	Public Overridable Property s_Descricao_Est As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Descricao_Est) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descricao_Est, "Descricao_Est"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Descricao_Est)
			Else
				Me.Descricao_Est = MyBase.SetStringAsString(Value)
			End IF
		End Set
	End Property
	Public Overridable Property s_CodItem_Est As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodItem_Est) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodItem_Est, "CodItem_Est"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodItem_Est)
			Else
				Me.CodItem_Est = MyBase.SetStringAsString(Value)
			End IF
		End Set
	End Property


	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created lazily on first access and kept for the life of the entity, so conditions cached
	''' inside it persist until WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
		Return _whereClause
		End Get
	End Property
	
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Same lazy pattern as Where. Aggregate parameters cached here stay registered in Query until
	''' AggregateClauseReset runs.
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
	''' Builds a positional INSERT whose column list and "?" placeholders both come from the same
	''' parameter collection, so they always line up one to one.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As Command = New Command()
		Dim columnList As New System.Text.StringBuilder()
		Dim paramList As New System.Text.StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		For Each p As Parameter In cmd.Parameters
			columnList.Append("[")
			' Parameter names carry a leading @, which is stripped so each name becomes the
			' bracketed column name.
			columnList.Append(p.Name.Replace("@",""))
			columnList.Append("],")
			paramList.Append("?,")
		Next

		' With the five parameters, this yields INSERT INTO [Estruturas]
		' ([CodEstru_Est],[Sequencia_Est],[Tipo_Est],[Descricao_Est],[CodItem_Est]) VALUES
		' (?,?,?,?,?). ToString(0, Length - 1) drops the trailing comma from each list.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columnList.ToString(0, columnList.Length - 1), paramList.ToString(0, paramList.Length - 1))

		Return cmd

	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As Command = New Command()
		cmd.CommandType =  CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' The update statement text is produced by the base GetSQLUpdate from the same five
		' parameters that CreateParameters appended.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		
		Return cmd

	End Function
	
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim deleteSql As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Only the two key parameters are appended for a delete, in key order, because the
		' statement filters on the primary key alone.
		cmd.Parameters.Append(_Estruturas.Parameters.CodEstru_Est)
		cmd.Parameters.Append(_Estruturas.Parameters.Sequencia_Est)

		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		With cmd
			' The DELETE is appended after the text from CriaDeclaracaoParametros, so both run as
			' one command text.
			.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		End With
		Return cmd

	End Function

	''' <summary>
	''' The append order here fixes the column order of the INSERT and the parameter order handed to
	''' GetSQLUpdate. A new column must be added here and in Parameters.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(_Estruturas.Parameters.CodEstru_Est)
		cmd.Parameters.Append(_Estruturas.Parameters.Sequencia_Est)
		cmd.Parameters.Append(_Estruturas.Parameters.Tipo_Est)
		cmd.Parameters.Append(_Estruturas.Parameters.Descricao_Est)
		cmd.Parameters.Append(_Estruturas.Parameters.CodItem_Est)

	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' The order here (CodEstru_Est, then Sequencia_Est) matches the order in which the key
		' parameters are appended in LoadByPrimaryKey and GetDeleteCommand.
		Return New String() { "CodEstru_Est", "Sequencia_Est" }
	End Function
	
	''' <summary>
	''' Positions the current row by zero-based index by rewinding and stepping forward. Index 3
	''' moves three times to reach the fourth row. An index of 0 or less stays on the first row. An
	''' index of RowCount or more steps to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
	
		Dim i As Integer
		'Is Index value >= record count?
		If Index >= Me.RowCount Then
			' With RowCount 0, any Index of 0 or more enters this branch, and the loop below runs
			' zero times because its upper bound is -2.
			rewind()
			' Moving RowCount - 1 times from the first row leaves the cursor on the last row.
			For i = 0 To RowCount - 2
				movenext()
			Next
			Exit Sub
		End If

		If Index <= 0 Then
			rewind()
			Exit Sub
		End If

		Rewind()

		For  i = 0 To Index - 1
			movenext()
		Next

	End Sub 

	
	'Joins Related Code
	Private _joins As JoinsProxy

	''' <summary>
	''' The proxy is created once and handed to Query.SetJoins at that moment. Later calls return
	''' the same list, so joins added to it reach the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	Private Sub ValidaDados(ByVal objEstruturasInfo As EstruturasInfo)
		' Each Try/Catch in this class ends with a bare Throw, which rethrows the original
		' exception with its stack trace unchanged.
		Try
			ValidaDadosNotNull(objEstruturasInfo)
		Catch ex as Exception
			Throw
		end try
	End Sub
	
	Private Sub ValidaDELETE(ByVal CodEstru_Est As Integer,ByVal Sequencia_Est As String)
		Try
		Catch ex as Exception
			Throw
		end try
	End Sub 
	
	''' <summary>
	''' Collects the names of required columns that are Nothing into a comma-separated list and
	''' throws ExceptionValoresInvalidos with that list. Sequencia_Est is the only column tested,
	''' since CodEstru_Est is an Integer and cannot be Nothing.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objEstruturasInfo As EstruturasInfo)
	
		Dim Sql As String = ""
		
		Try
		
			If objEstruturasInfo.Sequencia_Est is Nothing Then Sql = sql + "Sequencia_Est,"
			
			If sql <> "" Then
				Throw New ExceptionValoresInvalidos("",Sql)
			End If
			
		Catch ex as Exception
			Throw
		End Try
	
	End Sub

	''' <summary>
	''' Adds a row from an EstruturasInfo, or overwrites an existing local row with the same key.
	''' With a missing Sequencia_Est, ValidaDados throws before any row is touched.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objEstruturasInfo As EstruturasInfo)
		Try

			ValidaDados(objEstruturasInfo)

			' When rows are loaded, FindByPrimaryKey positions the view on a matching row. A new
			' row is added only if that search ends at EOF; otherwise the found row becomes the
			' target of the assignments below.
			If Not RowCount = 0 Then
				Me.FindByPrimaryKey(objEstruturasInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			
			' The key columns are copied unconditionally, while each other column copies the null
			' state of the source, so a null Tipo_Est in the info object stays null here instead
			' of becoming 0.
			Me.CodEstru_Est = objEstruturasInfo.CodEstru_Est 
			Me.Sequencia_Est = objEstruturasInfo.Sequencia_Est 
			If objEstruturasInfo.IsColumnNull(objEstruturasInfo.ColumnNames.Tipo_Est) Then
				MyBase.SetColumnNull(objEstruturasInfo.ColumnNames.Tipo_Est)
			Else
				Me.Tipo_Est = objEstruturasInfo.Tipo_Est 
			End If
			If objEstruturasInfo.IsColumnNull(objEstruturasInfo.ColumnNames.Descricao_Est) Then
				MyBase.SetColumnNull(objEstruturasInfo.ColumnNames.Descricao_Est)
			Else
				Me.Descricao_Est = objEstruturasInfo.Descricao_Est 
			End If
			If objEstruturasInfo.IsColumnNull(objEstruturasInfo.ColumnNames.CodItem_Est) Then
				MyBase.SetColumnNull(objEstruturasInfo.ColumnNames.CodItem_Est)
			Else
				Me.CodItem_Est = objEstruturasInfo.CodItem_Est 
			End If
			
		Catch ex as Exception
			Throw
		End Try
	End Sub

	Public Sub Insert(ByVal objEstruturasInfo As EstruturasInfo)
		Try
			ValidaDados(objEstruturasInfo)
			' Validation runs before the base Insert, so an info object lacking Sequencia_Est
			' never reaches the database.
			MyBase.Insert(objEstruturasInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub 
	
	Public Sub Alter(ByVal objEstruturasInfo As EstruturasInfo)
		Try
			ValidaDados(objEstruturasInfo)
			MyBase.Alter(objEstruturasInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub 

	''' <summary>
	''' Builds an EstruturasInfo holding only the two key values and passes it to the object
	''' overload, which does the database delete and the local cleanup.
	''' </summary>
	Public Sub Delete(ByVal CodEstru_Est As Integer ,ByVal Sequencia_Est As String )
		Try
		
			ValidaDELETE(CodEstru_Est,Sequencia_Est)

			Dim objInfo As EstruturasInfo = New EstruturasInfo()

			'Set the PKs
			objInfo.CodEstru_Est = CodEstru_Est
			objInfo.Sequencia_Est = Sequencia_Est

			Delete(objInfo)
			
		Catch ex as Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Deletes in the database through the base Delete, then removes the matching row from the
	''' locally loaded rows, if there is one, so the loaded data stays in step with the table.
	''' </summary>
	Public Sub Delete(ByVal objEstruturasInfo As EstruturasInfo)
		
		Dim objData As New Estruturas()

		Try
		
			ValidaDELETE(objEstruturasInfo.CodEstru_Est,objEstruturasInfo.Sequencia_Est)

			MyBase.Delete(objEstruturasInfo)

			If Not RowCount = 0 Then
				' FindByPrimaryKey moves the current row, so the position and filter are stored
				' first and restored at the end. This leaves the caller's cursor where it was
				' apart from the removed row.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim key as EstruturasInfo = New EstruturasInfo()

				'Set the PKs
				key.CodEstru_Est = objEstruturasInfo.CodEstru_Est
				key.Sequencia_Est = objEstruturasInfo.Sequencia_Est

				MyBase.FindByPrimaryKey(key)
				If Not Me.DefaultView.EOF Then
					' Deletes only the current row of the view, then accepts that change locally,
					' so the row is not sent again as a pending delete on a later save.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
			
		Catch ex as Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Copies the current row into a new EstruturasInfo. The condition is false when EOF or BOF is
	''' set, where there is no current row; in that case an empty object is returned.
	''' </summary>
	Public Function GetInfoData() As EstruturasInfo
	
		Dim obj as EstruturasInfo = New EstruturasInfo()
		
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			obj.CodEstru_Est = Me.CodEstru_Est
			obj.Sequencia_Est = Me.Sequencia_Est
			' Null columns are skipped, leaving the new EstruturasInfo's own default for those
			' members rather than copying a converted value.
			If Not MyBase.IsColumnNull(ColumnNames.Tipo_Est) Then
				obj.Tipo_Est = Me.Tipo_Est
			End If
			
			If Not MyBase.IsColumnNull(ColumnNames.Descricao_Est) Then
				obj.Descricao_Est = Me.Descricao_Est
			End If
			
			If Not MyBase.IsColumnNull(ColumnNames.CodItem_Est) Then
				obj.CodItem_Est = Me.CodItem_Est
			End If
			
		End If
		
		Return obj
	
	End Function
	#End Region	

	#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every access; nothing is cached here. The name,
	''' SQL type and size given here are what every command built in this class uses.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute( False )> _
	Public class Parameters 

		Public Shared ReadOnly Property CodEstru_Est As UAUADODB.Parameter
			Get
				Dim p as UAUADODB.Parameter 
				p = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodEstru_Est", SqlDbType.Int, 0)
				Return p
			End Get
		End Property
		Public Shared ReadOnly Property Sequencia_Est As UAUADODB.Parameter
			Get
				Dim p as UAUADODB.Parameter 
				' The size passed is 20 for Sequencia_Est, 50 for Descricao_Est and 30 for
				' CodItem_Est. The Int and TinyInt parameters pass 0.
				p = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Sequencia_Est", SqlDbType.VarChar, 20)
				Return p
			End Get
		End Property
		Public Shared ReadOnly Property Tipo_Est As UAUADODB.Parameter
			Get
				Dim p as UAUADODB.Parameter 
				p = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_Est", SqlDbType.TinyInt, 0)
				Return p
			End Get
		End Property
		Public Shared ReadOnly Property Descricao_Est As UAUADODB.Parameter
			Get
				Dim p as UAUADODB.Parameter 
				p = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descricao_Est", SqlDbType.VarChar, 50)
				Return p
			End Get
		End Property
		Public Shared ReadOnly Property CodItem_Est As UAUADODB.Parameter
			Get
				Dim p as UAUADODB.Parameter 
				p = Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodItem_Est", SqlDbType.VarChar, 30)
				Return p
			End Get
		End Property	

	End Class
	#End Region	

	#Region "ColumnNames"
	''' <summary>
	''' String constants for column names, used with IsColumnNull, SetColumnNull and the clause
	''' parameters. They must match the names produced from the Parameters names once @ is removed.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute( False )> _		
	Public class ColumnNames

		Public Const CodEstru_Est As String = "CodEstru_Est"
		Public Const Sequencia_Est As String = "Sequencia_Est"
		Public Const Tipo_Est As String = "Tipo_Est"
		Public Const Descricao_Est As String = "Descricao_Est"
		Public Const CodItem_Est As String = "CodItem_Est"

	End Class
	#End Region	

		''' <summary>
		''' COM-visible copy of the column names returned by ColumnNamesCOM. Its values must be kept
		''' equal to the ColumnNames constants.
		''' </summary>
		<ComClass()> Public class EstruturasColumnNames
		
		Public ReadOnly Property CodEstru_Est As String
			Get
				Return "CodEstru_Est"
			End Get			
		End Property
		Public ReadOnly Property Sequencia_Est As String
			Get
				Return "Sequencia_Est"
			End Get			
		End Property
		Public ReadOnly Property Tipo_Est As String
			Get
				Return "Tipo_Est"
			End Get			
		End Property
		Public ReadOnly Property Descricao_Est As String
			Get
				Return "Descricao_Est"
			End Get			
		End Property
		Public ReadOnly Property CodItem_Est As String
			Get
				Return "CodItem_Est"
			End Get			
		End Property

	End Class
	
	#Region "Where Clause"
	''' <summary>
	''' Holds one cached equality condition per column for the entity's Query. Reading a column
	''' property the first time registers a condition through TearOff; later reads return that same
	''' object without registering another.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute( False )> _
	Public class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

			Private _CodEstru_Est_W As WhereParameter = Nothing
		Public ReadOnly Property CodEstru_Est() As WhereParameter 
			Get
				If _CodEstru_Est_W Is Nothing Then
					' TearOff registers a new condition on each call, so only this cached path
					' guarantees a single condition per column.
					_CodEstru_Est_W = TearOff.CodEstru_Est
				End If
				Return _CodEstru_Est_W
			End Get
		End Property

		Private _Sequencia_Est_W As WhereParameter = Nothing
		Public ReadOnly Property Sequencia_Est() As WhereParameter 
			Get
				If _Sequencia_Est_W Is Nothing Then
					_Sequencia_Est_W = TearOff.Sequencia_Est
				End If
				Return _Sequencia_Est_W
			End Get
		End Property

		Private _Tipo_Est_W As WhereParameter = Nothing
		Public ReadOnly Property Tipo_Est() As WhereParameter 
			Get
				If _Tipo_Est_W Is Nothing Then
					_Tipo_Est_W = TearOff.Tipo_Est
				End If
				Return _Tipo_Est_W
			End Get
		End Property

		Private _Descricao_Est_W As WhereParameter = Nothing
		Public ReadOnly Property Descricao_Est() As WhereParameter 
			Get
				If _Descricao_Est_W Is Nothing Then
					_Descricao_Est_W = TearOff.Descricao_Est
				End If
				Return _Descricao_Est_W
			End Get
		End Property

		Private _CodItem_Est_W As WhereParameter = Nothing
		Public ReadOnly Property CodItem_Est() As WhereParameter 
			Get
				If _CodItem_Est_W Is Nothing Then
					_CodItem_Est_W = TearOff.CodItem_Est
				End If
				Return _CodItem_Est_W
			End Get
		End Property


		''' <summary>
		''' Clears every cached condition and flushes the Query's where parameters. The next read of
		''' a column property then registers a fresh condition.
		''' </summary>
		Public Sub WhereClauseReset()

			_CodEstru_Est_W = Nothing
				_Sequencia_Est_W = Nothing
				_Tipo_Est_W = Nothing
				_Descricao_Est_W = Nothing
				_CodItem_Est_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

		<System.Runtime.InteropServices.ComVisibleAttribute( False )> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Each read creates an Equal WhereParameter for the column and adds it under
			''' QuerySource, so two reads add two conditions.
			''' </summary>
			Public ReadOnly Property CodEstru_Est() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEstru_Est, Parameters.CodEstru_Est, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Sequencia_Est() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Sequencia_Est, Parameters.Sequencia_Est, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_Est() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_Est, Parameters.Tipo_Est, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_Est() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_Est, Parameters.Descricao_Est, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodItem_Est() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodItem_Est, Parameters.CodItem_Est, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	End Class
	#End Region	

	#Region "Aggregate Clause"
	''' <summary>
	''' Same caching scheme as WhereClause, but for aggregate parameters. Only the first read of
	''' each column property adds to the Query.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute( False )> _
	Public class AggregateClause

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


		Private _CodEstru_Est_W As AggregateParameter = Nothing
		Public ReadOnly Property CodEstru_Est() As AggregateParameter 
			Get
				If _CodEstru_Est_W Is Nothing Then
					_CodEstru_Est_W = TearOff.CodEstru_Est
				End If
				Return _CodEstru_Est_W
			End Get
		End Property

		Private _Sequencia_Est_W As AggregateParameter = Nothing
		Public ReadOnly Property Sequencia_Est() As AggregateParameter 
			Get
				If _Sequencia_Est_W Is Nothing Then
					_Sequencia_Est_W = TearOff.Sequencia_Est
				End If
				Return _Sequencia_Est_W
			End Get
		End Property

		Private _Tipo_Est_W As AggregateParameter = Nothing
		Public ReadOnly Property Tipo_Est() As AggregateParameter 
			Get
				If _Tipo_Est_W Is Nothing Then
					_Tipo_Est_W = TearOff.Tipo_Est
				End If
				Return _Tipo_Est_W
			End Get
		End Property

		Private _Descricao_Est_W As AggregateParameter = Nothing
		Public ReadOnly Property Descricao_Est() As AggregateParameter 
			Get
				If _Descricao_Est_W Is Nothing Then
					_Descricao_Est_W = TearOff.Descricao_Est
				End If
				Return _Descricao_Est_W
			End Get
		End Property

		Private _CodItem_Est_W As AggregateParameter = Nothing
		Public ReadOnly Property CodItem_Est() As AggregateParameter 
			Get
				If _CodItem_Est_W Is Nothing Then
					_CodItem_Est_W = TearOff.CodItem_Est
				End If
				Return _CodItem_Est_W
			End Get
		End Property

		Public Sub AggregateClauseReset()

		_CodEstru_Est_W = Nothing
		_Sequencia_Est_W = Nothing
		_Tipo_Est_W = Nothing
		_Descricao_Est_W = Nothing
		_CodItem_Est_W = Nothing
			' Both the cached parameters and the Query's aggregate list are cleared, so the two
			' never disagree after a reset.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

		<System.Runtime.InteropServices.ComVisibleAttribute( False )> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
		Public ReadOnly Property CodEstru_Est() As AggregateParameter
			Get
				' Each read adds a new AggregateParameter to the Query. The cached properties of
				' AggregateClause are the way to avoid duplicates.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEstru_Est, Parameters.CodEstru_Est)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Sequencia_Est() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Sequencia_Est, Parameters.Sequencia_Est)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_Est() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_Est, Parameters.Tipo_Est)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descricao_Est() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_Est, Parameters.Descricao_Est)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodItem_Est() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodItem_Est, Parameters.CodItem_Est)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
	End Class
	#End Region	

	#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter and exposes its join conditions per column. Conditions live in the
	''' JoinParameter's JoinConditions dictionary, so separate JoinClause wrappers over the same
	''' JoinParameter see the same conditions.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute( False )> _
	Public class JoinClause

		Public sub New(ByVal JParameter As JoinParameter)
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

		Public Sub AddResultColumn(ByVal ColumnName As String)
		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' The cached column fields are cleared along with the dictionary; otherwise the cached
		''' properties would keep returning conditions no longer in the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._CodEstru_Est_J = Nothing
			Me._Sequencia_Est_J = Nothing
			Me._Tipo_Est_J = Nothing
			Me._Descricao_Est_J = Nothing
			Me._CodItem_Est_J = Nothing
		End Sub

		''' <summary>
		''' Returns the condition for a column, creating and adding it only if its key is not
		''' present. When an existing condition is reused, the Operand argument is not applied to
		''' it.
		''' </summary>
		Public Function AddJoinCondition(Byval FromJoinClause As JoinClause,  ByVal ColumnParameter As UAUADODB.Parameter, 
                                         Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim ColumnNameWithFromColumnName As String

			' The dictionary key depends on the source clause. With no FromJoinClause, CodItem_Est
			' stays CodItem_Est; with one whose JoinedAlias is E, it becomes [E].[CodItem_Est]. So
			' the same column from two aliases yields two separate conditions.
			If FromJoinClause Is Nothing Then
				ColumnNameWithFromColumnName = ColumnParameter.Name.Replace("@","")	
			Else
				ColumnNameWithFromColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@","") + "]"
			End If

			Dim jcond As JoinCondition
			If Me._joinparameter.JoinConditions.ContainsKey(ColumnNameWithFromColumnName) Then
				jcond = CType( Me._joinparameter.JoinConditions(ColumnNameWithFromColumnName), JoinCondition)
			Else
				jcond = New JoinCondition(ColumnNameWithFromColumnName, ColumnParameter, String.Empty, Operand, false, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(jcond)
			End If
			return jcond
		End Function

		Public ReadOnly Property CodEstru_Est() As JoinCondition 
			Get
				If _CodEstru_Est_J Is Nothing Then
					_CodEstru_Est_J = TearOff.CodEstru_Est
				End If
				Return _CodEstru_Est_J
			End Get
		End Property

		Private _CodEstru_Est_J As JoinCondition = Nothing

		Public ReadOnly Property Sequencia_Est() As JoinCondition 
			Get
				If _Sequencia_Est_J Is Nothing Then
					_Sequencia_Est_J = TearOff.Sequencia_Est
				End If
				Return _Sequencia_Est_J
			End Get
		End Property

		Private _Sequencia_Est_J As JoinCondition = Nothing

		Public ReadOnly Property Tipo_Est() As JoinCondition 
			Get
				If _Tipo_Est_J Is Nothing Then
					_Tipo_Est_J = TearOff.Tipo_Est
				End If
				Return _Tipo_Est_J
			End Get
		End Property

		Private _Tipo_Est_J As JoinCondition = Nothing

		Public ReadOnly Property Descricao_Est() As JoinCondition 
			Get
				If _Descricao_Est_J Is Nothing Then
					_Descricao_Est_J = TearOff.Descricao_Est
				End If
				Return _Descricao_Est_J
			End Get
		End Property

		Private _Descricao_Est_J As JoinCondition = Nothing

		Public ReadOnly Property CodItem_Est() As JoinCondition 
			Get
				If _CodItem_Est_J Is Nothing Then
					_CodItem_Est_J = TearOff.CodItem_Est
				End If
				Return _CodItem_Est_J
			End Get
		End Property

		Private _CodItem_Est_J As JoinCondition = Nothing


		
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' These properties key on the plain column name and tag new conditions with the Estruturas
		''' table. A condition already added under that key, including one from AddJoinCondition
		''' with no FromJoinClause, is returned instead of a new one.
		''' </summary>
		<System.Runtime.InteropServices.ComVisibleAttribute( False )> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property CodEstru_Est() As JoinCondition
				Get

					Dim jcond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CodEstru_Est") Then
						jcond = CType( Me._clause.JoinConditions("CodEstru_Est"), JoinCondition)
					Else
						jcond = New JoinCondition(ColumnNames.CodEstru_Est, Parameters.CodEstru_Est, String.Empty, WhereParameter.Operand.Equal, false, Nothing, "Estruturas")
						Me._clause.AddJoinCondition(jcond)
					End If
					Return jcond				
				End Get
			End Property

			Public ReadOnly Property Sequencia_Est() As JoinCondition
				Get

					Dim jcond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Sequencia_Est") Then
						jcond = CType( Me._clause.JoinConditions("Sequencia_Est"), JoinCondition)
					Else
						jcond = New JoinCondition(ColumnNames.Sequencia_Est, Parameters.Sequencia_Est, String.Empty, WhereParameter.Operand.Equal, false, Nothing, "Estruturas")
						Me._clause.AddJoinCondition(jcond)
					End If
					Return jcond				
				End Get
			End Property

			Public ReadOnly Property Tipo_Est() As JoinCondition
				Get

					Dim jcond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Tipo_Est") Then
						jcond = CType( Me._clause.JoinConditions("Tipo_Est"), JoinCondition)
					Else
						jcond = New JoinCondition(ColumnNames.Tipo_Est, Parameters.Tipo_Est, String.Empty, WhereParameter.Operand.Equal, false, Nothing, "Estruturas")
						Me._clause.AddJoinCondition(jcond)
					End If
					Return jcond				
				End Get
			End Property

			Public ReadOnly Property Descricao_Est() As JoinCondition
				Get

					Dim jcond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Descricao_Est") Then
						jcond = CType( Me._clause.JoinConditions("Descricao_Est"), JoinCondition)
					Else
						jcond = New JoinCondition(ColumnNames.Descricao_Est, Parameters.Descricao_Est, String.Empty, WhereParameter.Operand.Equal, false, Nothing, "Estruturas")
						Me._clause.AddJoinCondition(jcond)
					End If
					Return jcond				
				End Get
			End Property

			Public ReadOnly Property CodItem_Est() As JoinCondition
				Get

					Dim jcond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CodItem_Est") Then
						jcond = CType( Me._clause.JoinConditions("CodItem_Est"), JoinCondition)
					Else
						jcond = New JoinCondition(ColumnNames.CodItem_Est, Parameters.CodItem_Est, String.Empty, WhereParameter.Operand.Equal, false, Nothing, "Estruturas")
						Me._clause.AddJoinCondition(jcond)
					End If
					Return jcond				
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
	End Class
	#End Region	

	#Region "Joins Proxy"
	<System.Runtime.InteropServices.ComVisibleAttribute( False )> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns a new JoinClause wrapper on every lookup, or Nothing if the alias is not in the
		''' list. Its cached condition fields therefore last only as long as that wrapper, while the
		''' conditions themselves stay in the shared JoinParameter.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class
	#End Region	


	#Region "Fields Structure"
	''' <summary>
	''' Per-entity slots for the ADO Field of each column, passed to GetField by the typed
	''' properties together with the column name.
	''' </summary>
	Private fields As New MyFields()
	Private Class MyFields

		Public Property CodEstru_Est As UAUADODB.Field 
			Get
				Return Me._CodEstru_Est
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._CodEstru_Est = value 
			End Set
		End Property
		Private _CodEstru_Est As UAUADODB.Field 
		Public Property Sequencia_Est As UAUADODB.Field 
			Get
				Return Me._Sequencia_Est
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._Sequencia_Est = value 
			End Set
		End Property
		Private _Sequencia_Est As UAUADODB.Field 
		Public Property Tipo_Est As UAUADODB.Field 
			Get
				Return Me._Tipo_Est
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._Tipo_Est = value 
			End Set
		End Property
		Private _Tipo_Est As UAUADODB.Field 
		Public Property Descricao_Est As UAUADODB.Field 
			Get
				Return Me._Descricao_Est
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._Descricao_Est = value 
			End Set
		End Property
		Private _Descricao_Est As UAUADODB.Field 
		Public Property CodItem_Est As UAUADODB.Field 
			Get
				Return Me._CodItem_Est
			End Get
			Set(ByVal value As UAUADODB.Field)
				Me._CodItem_Est = value 
			End Set
		End Property
		Private _CodItem_Est As UAUADODB.Field 
	End Class
	#End Region	

End Class
