' Maps rows of the MedicoesProjetadas table onto a SqlClientEntity: typed and string properties
' read and write the current row of the loaded set, and LoadAll and LoadByPrimaryKey fill that set
' through SQL text. The base class gets its insert, update and delete commands from the overrides
' here, and all three use the parameter definitions in Parameters. Where, Aggregate and Joins
' create builder objects on first use, and those builders register conditions on the entity's
' Query. AddNew, Insert and Alter first check a MedicoesProjetadasInfo for missing values, then
' either fill the current row or hand the object to the base class.
Imports Talledex
Imports Talledex.UAU.DAL
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices


'''<summary>
''' Encapsulates the 'MedicoesProjetadas' table
''' </summary>
Public MustInherit Class _MedicoesProjetadas
	Inherits DAL.SqlClientEntity

	''' <summary>
	''' One MyFields instance per entity holds the Field references handed to GetField together with
	''' each column name by every typed property.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New() 
		' QuerySource is the table name that LoadAll, LoadByPrimaryKey, the insert and delete SQL,
		' and every where and join builder read, so it must be set before any of them run.
		Me.QuerySource = "MedicoesProjetadas"
	End Sub

	Public Overrides Sub AddNew() 
		MyBase.AddNew()
	End Sub
		
	Public Function LoadAll() As Boolean
	

		' No parameters are needed because the statement has no placeholders.
		Dim parameters As ListDictionary = Nothing
		
		
		' The table name is concatenated without brackets here, unlike the other statements in
		' this class.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads only the rows that match the three-part key. The parameter list is turned into a SQL
	''' prefix, and the key condition from the base class is appended after the WHERE keyword.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodCont_medproj As Integer, ByVal Empresa_medproj As Short, ByVal Num_medproj As Integer) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim sqlWherePrimaryKey As String = ""
		
		' Parameters are added in the order Empresa, CodCont, Num. This is the order
		' GetDeleteCommand uses, not the order of this method's arguments.
		parameters.Add(_MedicoesProjetadas.Parameters.Empresa_medproj, Empresa_medproj)
		parameters.Add(_MedicoesProjetadas.Parameters.CodCont_medproj, CodCont_medproj)
		parameters.Add(_MedicoesProjetadas.Parameters.Num_medproj, Num_medproj)
		Dim cmd As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' At this point sqlWherePrimaryKey is still empty, so the text ends at "WHERE ". The key
		' condition is joined on in the return statement.
		cmd += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWherePrimaryKey

		sqlWherePrimaryKey = MyBase.GetWherePrimaryKey
		Return MyBase.LoadFromSql(cmd & sqlWherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Builds the COM-visible column-name object on the first call and stores it in axm, so later
	''' calls return that same instance.
	''' </summary>
	Public Function ColumnNamesCOM() As MedicoesProjetadasColumnNames
		If axm IsNot Nothing Then Return axm
		axm = New MedicoesProjetadasColumnNames
		Return axm
	End Function

	
	Public Overridable Property Empresa_medproj As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_medproj, ColumnNames.Empresa_medproj))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.Empresa_medproj, ColumnNames.Empresa_medproj), Value)
		End Set
	End Property

	Public Overridable Property CodCont_medproj As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodCont_medproj, ColumnNames.CodCont_medproj))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.CodCont_medproj, ColumnNames.CodCont_medproj), Value)
		End Set
	End Property

	Public Overridable Property Num_medproj As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_medproj, ColumnNames.Num_medproj))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.Num_medproj, ColumnNames.Num_medproj), Value)
		End Set
	End Property

	Public Overridable Property DataMed_medproj As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataMed_medproj, ColumnNames.DataMed_medproj))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataMed_medproj, ColumnNames.DataMed_medproj), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_medproj As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_medproj, ColumnNames.UsrCad_medproj))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.UsrCad_medproj, ColumnNames.UsrCad_medproj), Value)
		End Set
	End Property

	Public Overridable Property DataCad_medproj As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_medproj, ColumnNames.DataCad_medproj))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_medproj, ColumnNames.DataCad_medproj), Value)
		End Set
	End Property


	''' <summary>
	''' The string form treats an empty string as SQL NULL in both directions. Setting "" nulls the
	''' column, and reading a null column gives "". Any other text is converted by SetShortAsString
	''' and stored through the typed setter.
	''' </summary>
	Public Overridable Property s_Empresa_medproj As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_medproj) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_medproj, ColumnNames.Empresa_medproj))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_medproj)
			Else
				Empresa_medproj = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Same null mapping as s_Empresa_medproj. For example, assigning "" calls SetColumnNull, and a
	''' later read of a null column returns "" without touching the typed getter.
	''' </summary>
	Public Overridable Property s_CodCont_medproj As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodCont_medproj) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodCont_medproj, ColumnNames.CodCont_medproj))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodCont_medproj)
			Else
				CodCont_medproj = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_Num_medproj As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_medproj) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_medproj, ColumnNames.Num_medproj))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Num_medproj)
			Else
				Num_medproj = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Non-empty text is converted by SetDateTimeAsString before it reaches the DateTime setter, so
	''' the accepted text format depends on that base-class conversion.
	''' </summary>
	Public Overridable Property s_DataMed_medproj As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataMed_medproj) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataMed_medproj, ColumnNames.DataMed_medproj))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataMed_medproj)
			Else
				DataMed_medproj = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_UsrCad_medproj As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrCad_medproj) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_medproj, ColumnNames.UsrCad_medproj))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.UsrCad_medproj)
			Else
				UsrCad_medproj = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_DataCad_medproj As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataCad_medproj) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_medproj, ColumnNames.DataCad_medproj))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataCad_medproj)
			Else
				DataCad_medproj = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' The WhereClause is created on the first access and then reused for the life of the entity,
	''' so the conditions it caches build up across calls until WhereClauseReset.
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
	''' Created on the first access and reused, in the same way as Where.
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
	''' Builds a positional INSERT from the parameters in CreateParameters. Each name loses its "@"
	''' to become a bracketed column, and each one adds a "?" placeholder. For example, the six
	''' parameters produce six columns and "?,?,?,?,?,?" once the trailing commas are cut.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		
		Dim Campos As New StringBuilder
		Dim Valores As New StringBuilder
		Dim InsertCommand As UAUADODB.Command = New UAUADODB.CommandClass
		
		InsertCommand.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		' The parameters must be added before the loop, because the column list and the
		' placeholders are read from this collection. CreateParameters always adds six, so neither
		' builder is empty when its last character is cut.
		CreateParameters(InsertCommand)

		Dim prm As UAUADODB.Parameter
		For Each prm In InsertCommand.Parameters
			Campos.Append( "["   ) 
			Campos.Append( prm.Name.Replace("@","") )
			Campos.Append( "],"  ) 
			Valores.Append( "?,"  ) 
		Next
		
		'Sendo assim, a vírgula do fim da string de comando estará sendo retirada aqui.
		InsertCommand.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, Campos.ToString(0, Campos.Length - 1), Valores.ToString(0, Valores.Length - 1))

		Return InsertCommand

	End Function	
	
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim UpdateCommand As UAUADODB.Command = New UAUADODB.CommandClass
		
		UpdateCommand.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		CreateParameters(UpdateCommand)
		
		' The UPDATE text is produced by the base class from the same six parameters.
		UpdateCommand.CommandText = MyBase.GetSQLUpdate(UpdateCommand.Parameters)
		
		Return UpdateCommand
		
	End Function
	
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim sqlCampos As New StringBuilder
		Dim DeleteCommand As UAUADODB.Command = New UAUADODB.CommandClass
		
		DeleteCommand.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Only the three key parameters are added, because the DELETE filters by primary key
		' alone.
		DeleteCommand.Parameters.Append(Parameters.Empresa_medproj)
		DeleteCommand.Parameters.Append(Parameters.CodCont_medproj)
		DeleteCommand.Parameters.Append(Parameters.Num_medproj)

		' The text generated from the parameters comes first, and the DELETE statement is appended
		' after it.
		DeleteCommand.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(DeleteCommand)		
		DeleteCommand.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		
		Return DeleteCommand
		
	End Function	

	''' <summary>
	''' The order here fixes the column order of the INSERT and the position of each "?"
	''' placeholder, so reordering these lines changes which value lands in which column.
	''' </summary>
	Private Sub CreateParameters(cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.Empresa_medproj)
		cmd.Parameters.Append(Parameters.CodCont_medproj)
		cmd.Parameters.Append(Parameters.Num_medproj)
		cmd.Parameters.Append(Parameters.DataMed_medproj)
		cmd.Parameters.Append(Parameters.UsrCad_medproj)
		cmd.Parameters.Append(Parameters.DataCad_medproj)

	End Sub
	
	Protected Overrides Function GetPrimaryKeyFields As String()
		' Dim chaves(2) declares indices 0 to 2, so the array holds three names. Their order
		' (CodCont, Empresa, Num) differs from the parameter order used in the load and delete
		' commands.
		Dim chaves(2) as string
		chaves(0) = "CodCont_medproj"
		chaves(1) = "Empresa_medproj"
		chaves(2) = "Num_medproj"
		return chaves
	End Function
	
	''' <summary>
	''' Moves the cursor by rewinding and stepping forward, so each call costs up to RowCount moves.
	''' An index at or past RowCount steps through every row and leaves the cursor on the last row.
	''' Zero or a negative index leaves it on the first row. For example, Index 3 rewinds and then
	''' moves three times, landing on the fourth row.
	''' </summary>
	Public Overloads Sub Item(ByVal Index As Integer)
		Dim Cont As Integer

        If Index >= MyBase.RowCount Then

			Call MyBase.Rewind()

			' Running from 0 to RowCount - 2 makes RowCount - 1 moves. With 5 rows, that is 4
			' moves from the first row to the fifth. With 0 rows the loop body does not run.
			For Cont = 0 To MyBase.RowCount - 2
				Call MyBase.MoveNext()
			Next

	    ElseIf Index <= 0 Then

			Call MyBase.Rewind()

        Else

			Call MyBase.Rewind()

			For Cont = 0 To Index - 1
				Call MyBase.MoveNext()
			Next

		End If
	End Sub


	''' <summary>
	''' Created on the first access to Joins and registered with the Query only then.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins As JoinsProxy
		Get
			
			If _joins Is Nothing Then
			
				_joins = New JoinsProxy()
				' The proxy is handed to the Query once, so later join changes made through it
				' belong to the same query.
				MyBase.Query.SetJoins(_joins)
				
			End If
			
			Return _joins
			
		End Get
	End Property 

	Private _whereClause As WhereClause = Nothing 
	Private _aggregateClause As AggregateClause = Nothing 

#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every access. The size argument is 0 for
	''' fixed-width types and 8 for the VarChar user column.
	''' </summary>
	<ComVisible(false)> Public class Parameters
	
		Public Shared ReadOnly Property Empresa_medproj As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_medproj", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodCont_medproj As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodCont_medproj", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Num_medproj As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_medproj", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataMed_medproj As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataMed_medproj", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_medproj As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_medproj", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_medproj As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_medproj", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class
#End Region	

#Region "ColumnNames"
	''' <summary>
	''' Exposes the column names as instance properties so COM callers can read them. ColumnNamesCOM
	''' hands out a single cached instance.
	''' </summary>
	<ComClass()> Public Class MedicoesProjetadasColumnNames
		Public ReadOnly Property Empresa_medproj() As String
			Get
				Return "Empresa_medproj"
			End Get
		End Property

		Public ReadOnly Property CodCont_medproj() As String
			Get
				Return "CodCont_medproj"
			End Get
		End Property

		Public ReadOnly Property Num_medproj() As String
			Get
				Return "Num_medproj"
			End Get
		End Property

		Public ReadOnly Property DataMed_medproj() As String
			Get
				Return "DataMed_medproj"
			End Get
		End Property

		Public ReadOnly Property UsrCad_medproj() As String
			Get
				Return "UsrCad_medproj"
			End Get
		End Property

		Public ReadOnly Property DataCad_medproj() As String
			Get
				Return "DataCad_medproj"
			End Get
		End Property


	End Class

	Private axm As MedicoesProjetadasColumnNames

	''' <summary>
	''' Constants used by the typed properties, the null checks and the where and aggregate builders
	''' to name each column.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames
		
		Public Const Empresa_medproj As String = "Empresa_medproj"
		Public Const CodCont_medproj As String = "CodCont_medproj"
		Public Const Num_medproj As String = "Num_medproj"
		Public Const DataMed_medproj As String = "DataMed_medproj"
		Public Const UsrCad_medproj As String = "UsrCad_medproj"
		Public Const DataCad_medproj As String = "DataCad_medproj"

	End Class
#End Region	
	
#Region "MyFields"
	''' <summary>
	''' Plain holder for one Field reference per column, with no logic of its own.
	''' </summary>
	Private Class MyFields

		Public Property Empresa_medproj As UAUADODB.Field
			Get
				Return _Empresa_medproj
			End Get
			Set
				_Empresa_medproj = Value
			End Set
		End Property
		Private _Empresa_medproj As UAUADODB.Field
		
		Public Property CodCont_medproj As UAUADODB.Field
			Get
				Return _CodCont_medproj
			End Get
			Set
				_CodCont_medproj = Value
			End Set
		End Property
		Private _CodCont_medproj As UAUADODB.Field
		
		Public Property Num_medproj As UAUADODB.Field
			Get
				Return _Num_medproj
			End Get
			Set
				_Num_medproj = Value
			End Set
		End Property
		Private _Num_medproj As UAUADODB.Field
		
		Public Property DataMed_medproj As UAUADODB.Field
			Get
				Return _DataMed_medproj
			End Get
			Set
				_DataMed_medproj = Value
			End Set
		End Property
		Private _DataMed_medproj As UAUADODB.Field
		
		Public Property UsrCad_medproj As UAUADODB.Field
			Get
				Return _UsrCad_medproj
			End Get
			Set
				_UsrCad_medproj = Value
			End Set
		End Property
		Private _UsrCad_medproj As UAUADODB.Field
		
		Public Property DataCad_medproj As UAUADODB.Field
			Get
				Return _DataCad_medproj
			End Get
			Set
				_DataCad_medproj = Value
			End Set
		End Property
		Private _DataCad_medproj As UAUADODB.Field
		
	End Class
#End Region	

#Region "WhereClause"
    ''' <summary>
    ''' Keeps one equality condition per column. The first read of a column property creates it
    ''' through TearOff and registers it on the entity's Query, and later reads return the cached
    ''' condition without registering it again.
    ''' </summary>
    <ComVisible(false)> Public Class WhereClause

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

		''' <summary>
		''' Unlike the cached properties of WhereClause, each read here creates a new WhereParameter
		''' and adds it to the Query. Reading the same property twice therefore adds two conditions.
		''' </summary>
		<ComVisible(false)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_medproj() As WhereParameter
				Get
					' The condition starts with the Equal operand and is added under the entity's
					' QuerySource.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_medproj, Parameters.Empresa_medproj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCont_medproj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCont_medproj, Parameters.CodCont_medproj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_medproj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_medproj, Parameters.Num_medproj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataMed_medproj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataMed_medproj, Parameters.DataMed_medproj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_medproj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_medproj, Parameters.UsrCad_medproj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_medproj() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_medproj, Parameters.DataCad_medproj, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		
		Public ReadOnly Property Empresa_medproj() As WhereParameter 
			Get
				If _Empresa_medproj_W Is Nothing Then
					_Empresa_medproj_W = TearOff.Empresa_medproj
				End If
				Return _Empresa_medproj_W
			End Get
		End Property

		Public ReadOnly Property CodCont_medproj() As WhereParameter 
			Get
				If _CodCont_medproj_W Is Nothing Then
					_CodCont_medproj_W = TearOff.CodCont_medproj
				End If
				Return _CodCont_medproj_W
			End Get
		End Property

		Public ReadOnly Property Num_medproj() As WhereParameter 
			Get
				If _Num_medproj_W Is Nothing Then
					_Num_medproj_W = TearOff.Num_medproj
				End If
				Return _Num_medproj_W
			End Get
		End Property

		Public ReadOnly Property DataMed_medproj() As WhereParameter 
			Get
				If _DataMed_medproj_W Is Nothing Then
					_DataMed_medproj_W = TearOff.DataMed_medproj
				End If
				Return _DataMed_medproj_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_medproj() As WhereParameter 
			Get
				If _UsrCad_medproj_W Is Nothing Then
					_UsrCad_medproj_W = TearOff.UsrCad_medproj
				End If
				Return _UsrCad_medproj_W
			End Get
		End Property

		Public ReadOnly Property DataCad_medproj() As WhereParameter 
			Get
				If _DataCad_medproj_W Is Nothing Then
					_DataCad_medproj_W = TearOff.DataCad_medproj
				End If
				Return _DataCad_medproj_W
			End Get
		End Property

		Private _Empresa_medproj_W As WhereParameter = Nothing
		Private _CodCont_medproj_W As WhereParameter = Nothing
		Private _Num_medproj_W As WhereParameter = Nothing
		Private _DataMed_medproj_W As WhereParameter = Nothing
		Private _UsrCad_medproj_W As WhereParameter = Nothing
		Private _DataCad_medproj_W As WhereParameter = Nothing


		''' <summary>
		''' Clears the cached conditions and also flushes them from the Query. Clearing only the
		''' cache would leave stale conditions in the SQL, and flushing only the Query would leave
		''' cached objects that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_medproj_W = Nothing
			_CodCont_medproj_W = Nothing
			_Num_medproj_W = Nothing
			_DataMed_medproj_W = Nothing
			_UsrCad_medproj_W = Nothing
			_DataCad_medproj_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class


	''' <summary>
	''' Works like WhereClause, but registers AggregateParameter objects through
	''' AddAggregateParameter. Each cached column property adds its parameter only on the first
	''' read.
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

		<ComVisible(false)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property Empresa_medproj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_medproj, Parameters.Empresa_medproj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodCont_medproj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCont_medproj, Parameters.CodCont_medproj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_medproj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_medproj, Parameters.Num_medproj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataMed_medproj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataMed_medproj, Parameters.DataMed_medproj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_medproj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_medproj, Parameters.UsrCad_medproj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_medproj() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_medproj, Parameters.DataCad_medproj)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		
		Public ReadOnly Property Empresa_medproj() As AggregateParameter 
			Get
				If _Empresa_medproj_W Is Nothing Then
					_Empresa_medproj_W = TearOff.Empresa_medproj
				End If
				Return _Empresa_medproj_W
			End Get
		End Property

		Public ReadOnly Property CodCont_medproj() As AggregateParameter 
			Get
				If _CodCont_medproj_W Is Nothing Then
					_CodCont_medproj_W = TearOff.CodCont_medproj
				End If
				Return _CodCont_medproj_W
			End Get
		End Property

		Public ReadOnly Property Num_medproj() As AggregateParameter 
			Get
				If _Num_medproj_W Is Nothing Then
					_Num_medproj_W = TearOff.Num_medproj
				End If
				Return _Num_medproj_W
			End Get
		End Property

		Public ReadOnly Property DataMed_medproj() As AggregateParameter 
			Get
				If _DataMed_medproj_W Is Nothing Then
					_DataMed_medproj_W = TearOff.DataMed_medproj
				End If
				Return _DataMed_medproj_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_medproj() As AggregateParameter 
			Get
				If _UsrCad_medproj_W Is Nothing Then
					_UsrCad_medproj_W = TearOff.UsrCad_medproj
				End If
				Return _UsrCad_medproj_W
			End Get
		End Property

		Public ReadOnly Property DataCad_medproj() As AggregateParameter 
			Get
				If _DataCad_medproj_W Is Nothing Then
					_DataCad_medproj_W = TearOff.DataCad_medproj
				End If
				Return _DataCad_medproj_W
			End Get
		End Property

		Private _Empresa_medproj_W As AggregateParameter = Nothing
		Private _CodCont_medproj_W As AggregateParameter = Nothing
		Private _Num_medproj_W As AggregateParameter = Nothing
		Private _DataMed_medproj_W As AggregateParameter = Nothing
		Private _UsrCad_medproj_W As AggregateParameter = Nothing
		Private _DataCad_medproj_W As AggregateParameter = Nothing


		''' <summary>
		''' Resets the per-column caches and flushes the aggregate parameters from the Query, so the
		''' next read of a column adds a new aggregate.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_medproj_W = Nothing
		_CodCont_medproj_W = Nothing
		_Num_medproj_W = Nothing
		_DataMed_medproj_W = Nothing
		_UsrCad_medproj_W = Nothing
		_DataCad_medproj_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class


	''' <summary>
	''' Wraps one JoinParameter. Each JoinsProxy lookup builds a new JoinClause, so the _J caches
	''' last only as long as one wrapper. The JoinConditions dictionary inside the JoinParameter is
	''' the shared state.
	''' </summary>
	<ComVisible(false)> Public Class JoinClause

        Public Sub New(ByVal JParameter As DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub
		
	    Public ReadOnly Property TearOff As TearOffJoinParameter
		    Get
			    If _tearOff Is Nothing Then
				    _tearOff = New TearOffJoinParameter(Me._joinparameter)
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
		''' The dictionary and the cached conditions are cleared together, so a cached property
		''' cannot return a condition that was removed from the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
		Me._joinparameter.JoinConditions.Clear()
		Me._Empresa_medproj_J = Nothing
		Me._CodCont_medproj_J = Nothing
		Me._Num_medproj_J = Nothing
		Me._DataMed_medproj_J = Nothing
		Me._UsrCad_medproj_J = Nothing
		Me._DataCad_medproj_J = Nothing
	End Sub

	Public Function AddJoinCondition( FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As DAL.WhereParameter.Operand = DAL.WhereParameter.Operand.Equal) As JoinCondition

		Dim fromColumnName As String
		If FromJoinClause Is Nothing Then
			fromColumnName = ColumnParameter.Name.Replace("@", "")
		Else
			fromColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
		End If

		Dim _join As JoinCondition
		' If the key already exists, the existing condition is returned as it is, and the Operand
		' passed in this call is not applied to it.
		If Me._joinparameter.JoinConditions.ContainsKey(fromColumnName) Then
			_join = Me._joinparameter.JoinConditions.Item(fromColumnName)
		Else
			_join = New JoinCondition(fromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(_join)
		End If

		Return _join

	End Function


		Public ReadOnly Property Empresa_medproj() As JoinCondition
			Get
				If _Empresa_medproj_J Is Nothing Then
					_Empresa_medproj_J = TearOff.Empresa_medproj
				End If
				Return _Empresa_medproj_J
			End Get
		End Property

		Public ReadOnly Property CodCont_medproj() As JoinCondition
			Get
				If _CodCont_medproj_J Is Nothing Then
					_CodCont_medproj_J = TearOff.CodCont_medproj
				End If
				Return _CodCont_medproj_J
			End Get
		End Property

		Public ReadOnly Property Num_medproj() As JoinCondition
			Get
				If _Num_medproj_J Is Nothing Then
					_Num_medproj_J = TearOff.Num_medproj
				End If
				Return _Num_medproj_J
			End Get
		End Property

		Public ReadOnly Property DataMed_medproj() As JoinCondition
			Get
				If _DataMed_medproj_J Is Nothing Then
					_DataMed_medproj_J = TearOff.DataMed_medproj
				End If
				Return _DataMed_medproj_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_medproj() As JoinCondition
			Get
				If _UsrCad_medproj_J Is Nothing Then
					_UsrCad_medproj_J = TearOff.UsrCad_medproj
				End If
				Return _UsrCad_medproj_J
			End Get
		End Property

		Public ReadOnly Property DataCad_medproj() As JoinCondition
			Get
				If _DataCad_medproj_J Is Nothing Then
					_DataCad_medproj_J = TearOff.DataCad_medproj
				End If
				Return _DataCad_medproj_J
			End Get
		End Property


		Private _Empresa_medproj_J As JoinCondition = Nothing
		Private _CodCont_medproj_J As JoinCondition = Nothing
		Private _Num_medproj_J As JoinCondition = Nothing
		Private _DataMed_medproj_J As JoinCondition = Nothing
		Private _UsrCad_medproj_J As JoinCondition = Nothing
		Private _DataCad_medproj_J As JoinCondition = Nothing

			
	    Private _joinparameter As DAL.JoinParameter
	    Private _tearOff As TearOffJoinParameter

	''' <summary>
	''' Each property looks up its column name in JoinConditions and creates an Equal condition
	''' tagged with the MedicoesProjetadas table only when the key is missing. Repeated reads, even
	''' from new wrapper instances, return the same condition.
	''' </summary>
	<ComVisible(false)> Public class TearOffJoinParameter

		Public Sub New(ByVal clause As DAL.JoinParameter)
			Me._clause = clause
		End Sub
		
	
		Public ReadOnly Property Empresa_medproj() As JoinCondition
			Get
				
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Empresa_medproj") Then
					where = Me._clause.JoinConditions.Item("Empresa_medproj")
				Else 
					where = New JoinCondition("Empresa_medproj", Parameters.Empresa_medproj, "", WhereParameter.Operand.Equal, False, Nothing, "MedicoesProjetadas")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property CodCont_medproj() As JoinCondition
			Get
				
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("CodCont_medproj") Then
					where = Me._clause.JoinConditions.Item("CodCont_medproj")
				Else 
					where = New JoinCondition("CodCont_medproj", Parameters.CodCont_medproj, "", WhereParameter.Operand.Equal, False, Nothing, "MedicoesProjetadas")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Num_medproj() As JoinCondition
			Get
				
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Num_medproj") Then
					where = Me._clause.JoinConditions.Item("Num_medproj")
				Else 
					where = New JoinCondition("Num_medproj", Parameters.Num_medproj, "", WhereParameter.Operand.Equal, False, Nothing, "MedicoesProjetadas")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property DataMed_medproj() As JoinCondition
			Get
				
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("DataMed_medproj") Then
					where = Me._clause.JoinConditions.Item("DataMed_medproj")
				Else 
					where = New JoinCondition("DataMed_medproj", Parameters.DataMed_medproj, "", WhereParameter.Operand.Equal, False, Nothing, "MedicoesProjetadas")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_medproj() As JoinCondition
			Get
				
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("UsrCad_medproj") Then
					where = Me._clause.JoinConditions.Item("UsrCad_medproj")
				Else 
					where = New JoinCondition("UsrCad_medproj", Parameters.UsrCad_medproj, "", WhereParameter.Operand.Equal, False, Nothing, "MedicoesProjetadas")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_medproj() As JoinCondition
			Get
				
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("DataCad_medproj") Then
					where = Me._clause.JoinConditions.Item("DataCad_medproj")
				Else 
					where = New JoinCondition("DataCad_medproj", Parameters.DataCad_medproj, "", WhereParameter.Operand.Equal, False, Nothing, "MedicoesProjetadas")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Private _clause as DAL.JoinParameter
	End Class

	End Class

	''' <summary>
	''' The indexer shadows the base lookup so that a known alias returns a new JoinClause over the
	''' stored JoinParameter, and an unknown alias returns Nothing instead of raising an error.
	''' </summary>
	<ComVisible(false)> Public Class JoinsProxy
		Inherits DAL.DynamicQuery.ListJoinsParameter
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

	''' <summary>
	''' The bare Throw rethrows the original exception with its stack trace, so validation errors
	''' reach callers unchanged.
	''' </summary>
	Private Sub ValidaDados (ByVal objMedicoesProjetadasInfo As MedicoesProjetadasInfo)
		Try 

			ValidaDadosNotNull(objMedicoesProjetadasInfo)
		
		Catch  ex AS Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal CodCont_medproj As Integer, ByVal Empresa_medproj As Short, ByVal Num_medproj As Integer)
		Try 

		Catch  ex AS Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Collects the name of every missing required value into one comma-separated string and throws
	''' once. If both dates are unset, the message data is "DataMed_medproj,DataCad_medproj," with a
	''' trailing comma. The key fields are not checked here.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objMedicoesProjetadasInfo As MedicoesProjetadasInfo)
		Dim erros As String = ""
		
		Try 

			' A date equal to the midnight literal is treated as unset.
			If (objMedicoesProjetadasInfo.DataMed_medproj = CDate("#12:00:00 AM#")) Then
				erros &= "DataMed_medproj,"
			End If

			' Only Nothing fails this check. An empty string passes.
			If (objMedicoesProjetadasInfo.UsrCad_medproj Is Nothing) Then
				erros &= "UsrCad_medproj,"
			End If

			If (objMedicoesProjetadasInfo.DataCad_medproj = CDate("#12:00:00 AM#")) Then
				erros &= "DataCad_medproj,"
			End If


			If erros <> "" Then
				Throw New ExceptionValoresInvalidos("", erros)
			End If
		
		Catch  ex AS Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Writes the object into the in-memory set as an upsert. An empty set gets a new row.
	''' Otherwise the cursor is moved to the row with the same key, and a new row is added only if
	''' no match is found. When a match exists, its values are overwritten in place.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objMedicoesProjetadasInfo As MedicoesProjetadasInfo)
		Try 
			
			ValidaDados(objMedicoesProjetadasInfo)
			
			If MyBase.RowCount = 0 Then
				MyBase.AddNew()
			Else
				MyBase.FindByPrimaryKey(objMedicoesProjetadasInfo)
				' EOF after FindByPrimaryKey means no row with that key was found.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			End If
			
			' The setters write to whichever row the cursor is on, so they must come after the
			' find or add step above.
			Me.Empresa_medproj = objMedicoesProjetadasInfo.Empresa_medproj 
			Me.CodCont_medproj = objMedicoesProjetadasInfo.CodCont_medproj 
			Me.Num_medproj = objMedicoesProjetadasInfo.Num_medproj 
			Me.DataMed_medproj = objMedicoesProjetadasInfo.DataMed_medproj 
			Me.UsrCad_medproj = objMedicoesProjetadasInfo.UsrCad_medproj 
			Me.DataCad_medproj = objMedicoesProjetadasInfo.DataCad_medproj 
		
		Catch ex As Exception
			Throw
		End Try
	End Sub


	Public Overloads Sub Insert (ByVal objMedicoesProjetadasInfo As MedicoesProjetadasInfo)
		Try 
			
			ValidaDados(objMedicoesProjetadasInfo)
			
			MyBase.Insert(objMedicoesProjetadasInfo)
			
		Catch  ex As Exception
			Throw
		End Try
	End Sub


	Public Overloads Sub Alter (ByVal objMedicoesProjetadasInfo As MedicoesProjetadasInfo)
		Try 
			
			ValidaDados(objMedicoesProjetadasInfo)
			
			MyBase.Alter(objMedicoesProjetadasInfo)
		
		Catch  ex AS Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Only the three key values are copied into the object, and its other fields keep their
	''' defaults. The real work is done by the overload that takes a MedicoesProjetadasInfo.
	''' </summary>
	Public Overloads Sub Delete (ByVal CodCont_medproj As Integer,ByVal Empresa_medproj As Short,ByVal Num_medproj As Integer)
		Try 

			ValidaDELETE(CodCont_medproj, Empresa_medproj, Num_medproj)

			Dim key As New MedicoesProjetadasInfo
			key.Empresa_medproj = Empresa_medproj
			key.CodCont_medproj = CodCont_medproj
			key.Num_medproj = Num_medproj

			Delete(key)

		Catch  ex as Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Delete (ByVal objMedicoesProjetadasInfo As MedicoesProjetadasInfo)

		Dim teste As MedicoesProjetadas = New MedicoesProjetadas
		Try
			
			ValidaDELETE(objMedicoesProjetadasInfo.CodCont_medproj, objMedicoesProjetadasInfo.Empresa_medproj, objMedicoesProjetadasInfo.Num_medproj)
	
			' The base class handles the deletion. The steps after it remove the same row from the
			' locally loaded set so the set stays consistent.
			MyBase.Delete(objMedicoesProjetadasInfo)
			
			' With no loaded rows there is nothing local to remove, so the position and filter
			' save and restore pair is skipped.
			If MyBase.RowCount = 0 Then Exit Sub
			
			' The cursor position and filter are saved before FindByPrimaryKey moves the cursor,
			' and they are restored after the local row is removed.
			Call MyBase.ArmazenarPosicaoEFiltro()
			
			' A new object holding only the key values is used for the search.
			Dim primaryKey As New MedicoesProjetadasInfo
			
			primaryKey.Empresa_medproj = objMedicoesProjetadasInfo.Empresa_medproj
			primaryKey.CodCont_medproj = objMedicoesProjetadasInfo.CodCont_medproj
			primaryKey.Num_medproj = objMedicoesProjetadasInfo.Num_medproj
			
			MyBase.FindByPrimaryKey(primaryKey)
			
			If Not Me.DefaultView.EOF Then
				
				' Deletes only the current row and then accepts that change, so the row leaves the
				' local set without waiting for a batch update.
				Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
				Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				
			End If
			
			Call MyBase.RestaurarPosicaoFiltro()
			
		Catch  ex as Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new MedicoesProjetadasInfo. Each call returns a separate
	''' object, so changing it does not affect the row.
	''' </summary>
	Public Function GetInfoData() As MedicoesProjetadasInfo
		Dim objMedicoesProjetadasInfo As New MedicoesProjetadasInfo
		' The test passes only when there is a current row, that is, when neither BOF nor EOF
		' is set. Otherwise the returned object keeps its default values.
		If (Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF)) Then
			objMedicoesProjetadasInfo.Empresa_medproj = Me.Empresa_medproj 
			objMedicoesProjetadasInfo.CodCont_medproj = Me.CodCont_medproj 
			objMedicoesProjetadasInfo.Num_medproj = Me.Num_medproj 
			objMedicoesProjetadasInfo.DataMed_medproj = Me.DataMed_medproj 
			objMedicoesProjetadasInfo.UsrCad_medproj = Me.UsrCad_medproj 
			objMedicoesProjetadasInfo.DataCad_medproj = Me.DataCad_medproj 
		End If
		Return objMedicoesProjetadasInfo
	End Function
End Class
