' Maps the DistribuicaoLucroComposicaoCategoria table, whose two columns CategMovFin_dlcc and
' Iddlc_dlcc form the key, onto the SqlClientEntity base. It loads rows with SQL text built from
' QuerySource, exposes the current row's columns as typed and string properties, and builds
' insert, update and delete commands whose parameters come from the shared Parameters factory. The
' filter, aggregate and join helpers each create WhereParameter, AggregateParameter or
' JoinCondition objects, register them on the base Query, and cache the first one per column until
' a reset. The Info-based methods validate an info object before calling the base persistence
' methods, and Delete also removes the matching row from the loaded recordset. Column names are
' repeated as string literals in ColumnNames, the COM class, the field accessors and
' GetPrimaryKeyFields, so renaming a column means changing all of them.
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Info = Talledex.UAU.DAL.Info


Public MustInherit Class _DistribuicaoLucroComposicaoCategoria

	Inherits SqlClientEntity


#Region "Where Clause"


#End Region

    Public Sub New()
        ' QuerySource is the table name that every SQL text in this class is built from, so it
        ' must be set before any load or command is created.
        Me.QuerySource = "DistribuicaoLucroComposicaoCategoria"
    End Sub

    Public Overrides Sub AddNew()
		MyBase.AddNew()
    End Sub


    ''' <summary>
	''' Loads all of the records in the database, and sets the currentRow to the first row
	''' </summary>
    ''' <returns>Returns true on success, false on failure or no rows loaded.</returns>
	Public Function LoadAll() As Boolean
		' No parameters are needed because the statement has no filter, so a Nothing list is
		' passed along with the plain text command.
		Dim listaParametros As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal CategMovFin_dlcc As String, ByVal Iddlc_dlcc As Integer) As Boolean
		Dim listaParametros As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""

		' Both key values are bound by name, so the order in which they are added does not have to
		' match the order of the key columns.
		listaParametros.Add(Parameters.Iddlc_dlcc, Iddlc_dlcc)
		listaParametros.Add(Parameters.CategMovFin_dlcc, CategMovFin_dlcc)

		' The parameter declaration text comes first, so the final command text is that
		' declaration followed by the SELECT statement.
		Dim declaracao As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

		declaracao += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
		' The key predicate from the base class is appended after the literal WHERE. The
		' concatenation above adds only the empty initial value, so the WHERE condition comes
		' entirely from this call.
		wherePrimaryKey = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(declaracao + wherePrimaryKey, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

#Region "ColumnNames"

		''' <summary>
		''' Instance-property twin of ColumnNames, marked ComClass so COM callers can read the
		''' column names through an object instead of through constants.
		''' </summary>
		<ComClass()> Public Class DistribuicaoLucroComposicaoCategoriaColumnNames
			Public ReadOnly Property Iddlc_dlcc() As String
				Get 
					Return "Iddlc_dlcc"
				End Get
			End Property	
			Public ReadOnly Property CategMovFin_dlcc() As String
				Get 
					Return "CategMovFin_dlcc"
				End Get
			End Property	
		End Class

    Private pf As DistribuicaoLucroComposicaoCategoriaColumnNames

    Public Function ColumnNamesCOM() As DistribuicaoLucroComposicaoCategoriaColumnNames
        ' Created on first use and then reused, so every caller of ColumnNamesCOM on this entity
        ' gets the same instance.
        If pf Is Nothing Then
            pf = New DistribuicaoLucroComposicaoCategoriaColumnNames()
        End If
        Return pf
    End Function

    <ComVisible(False)> Public Class ColumnNames
        Public Const [Iddlc_dlcc] As String = "Iddlc_dlcc"
        Public Const [CategMovFin_dlcc] As String = "CategMovFin_dlcc"
    End Class

#End Region

#Region "Properties"
    ''' <summary>
    ''' Each getter calls the factory on every access, so this class caches no parameter. Iddlc_dlcc
    ''' is declared as Int with size 0, and CategMovFin_dlcc as VarChar with size 5.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property Iddlc_dlcc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Iddlc_dlcc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CategMovFin_dlcc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CategMovFin_dlcc", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Holds one field handle per column, passed to GetField together with the column name each
    ''' time a property reads or writes the current row.
    ''' </summary>
    Private Class MyFields
        Public Property Iddlc_dlcc As UAUADODB.Field
        Public Property CategMovFin_dlcc As UAUADODB.Field
    End Class

    Dim fields As New MyFields()
	Public Overridable Property Iddlc_dlcc() As Integer
		Get
			Return GetInteger(GetField(fields.Iddlc_dlcc, "Iddlc_dlcc"))
		End Get
		Set(ByVal Value As Integer)
			SetInteger(GetField(fields.Iddlc_dlcc, "Iddlc_dlcc"), Value)
		End Set
	End Property
	Public Overridable Property CategMovFin_dlcc() As String
		Get
			Return GetString(GetField(fields.CategMovFin_dlcc, "CategMovFin_dlcc"))
		End Get
		Set(ByVal Value As String)
			SetString(GetField(fields.CategMovFin_dlcc, "CategMovFin_dlcc"), Value)
		End Set
	End Property
	''' <summary>
	''' String view of Iddlc_dlcc: a NULL column reads as an empty string, and assigning an empty
	''' string sets the column to NULL instead of converting it.
	''' </summary>
	Public Overridable Property s_Iddlc_dlcc() As String
		Get
			If Me.IsColumnNull("Iddlc_dlcc") Then
				Return String.Empty
			Else
				Return GetIntegerAsString(GetField(fields.Iddlc_dlcc, "Iddlc_dlcc"))
			End If
		End Get
		Set(ByVal Value As String)
			If ([String].Empty = Value) Then
				SetColumnNull("Iddlc_dlcc")
			Else
				' A non-empty string is converted by SetIntegerAsString and then goes through the
				' typed setter, so it is stored as an integer.
				Me.Iddlc_dlcc = SetIntegerAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_CategMovFin_dlcc() As String
		Get
			If Me.IsColumnNull("CategMovFin_dlcc") Then
				Return String.Empty
			Else
				Return GetStringAsString(GetField(fields.CategMovFin_dlcc, "CategMovFin_dlcc"))
			End If
		End Get
		Set(ByVal Value As String)
			' An empty string means NULL here, so an empty category code cannot be stored through
			' this setter.
			If ([String].Empty = Value) Then
				SetColumnNull("CategMovFin_dlcc")
			Else
				Me.CategMovFin_dlcc = SetStringAsString(Value)
			End If
		End Set
	End Property


#End Region

#Region "WhereParameter TearOff's"
	<ComVisible(False)> Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' The tear-off getters build a new WhereParameter and register it with Query on every
		''' access. The column properties below call them only once and keep the result.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		<ComVisible(False)> Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Iddlc_dlcc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Iddlc_dlcc, Parameters.Iddlc_dlcc, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely reading this property adds
					' another equality filter to the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CategMovFin_dlcc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CategMovFin_dlcc, Parameters.CategMovFin_dlcc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		Public ReadOnly Property Iddlc_dlcc() As WhereParameter 
			Get
				' Caches the first registered parameter, so reading Where.Iddlc_dlcc repeatedly
				' returns the same filter and adds it to the query only once.
				If _Iddlc_dlcc_W Is Nothing Then
					_Iddlc_dlcc_W = TearOff.Iddlc_dlcc
				End If
				Return _Iddlc_dlcc_W
			End Get
		End Property

		Public ReadOnly Property CategMovFin_dlcc() As WhereParameter 
			Get
				If _CategMovFin_dlcc_W Is Nothing Then
					_CategMovFin_dlcc_W = TearOff.CategMovFin_dlcc
				End If
				Return _CategMovFin_dlcc_W
			End Get
		End Property

		Private _Iddlc_dlcc_W As WhereParameter = Nothing
		Private _CategMovFin_dlcc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears both caches and flushes the query's where parameters. The next property read
		''' registers a fresh filter instead of returning a parameter that was flushed.
		''' </summary>
		Public Sub WhereClauseReset()

			_Iddlc_dlcc_W = Nothing
			_CategMovFin_dlcc_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	Public ReadOnly Property Where() As WhereClause
		Get
			' One WhereClause per entity is created on first use, so its column caches survive
			' between calls until WhereClauseReset.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property
	
	Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
	<ComVisible(False)> Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<ComVisible(False)> Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Iddlc_dlcc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Iddlc_dlcc, Parameters.Iddlc_dlcc)
					' As with the where tear-offs, each read of this getter adds a new aggregate
					' parameter to Query. The cached properties further down prevent duplicates.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CategMovFin_dlcc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CategMovFin_dlcc, Parameters.CategMovFin_dlcc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property Iddlc_dlcc() As AggregateParameter 
			Get
				If _Iddlc_dlcc_W Is Nothing Then
					_Iddlc_dlcc_W = TearOff.Iddlc_dlcc
				End If
				Return _Iddlc_dlcc_W
			End Get
		End Property

		Public ReadOnly Property CategMovFin_dlcc() As AggregateParameter 
			Get
				If _CategMovFin_dlcc_W Is Nothing Then
					_CategMovFin_dlcc_W = TearOff.CategMovFin_dlcc
				End If
				Return _CategMovFin_dlcc_W
			End Get
		End Property

		Private _Iddlc_dlcc_W As AggregateParameter = Nothing
		Private _CategMovFin_dlcc_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregate parameters and flushes them from the query, so later reads
		''' start a new aggregate list.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Iddlc_dlcc_W = Nothing
		_CategMovFin_dlcc_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property
	
	Private _aggregateClause As AggregateClause = Nothing
#End Region	

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()


		Dim sqlFields As New StringBuilder()
		Dim sqlValues As New StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' CreateParameters appends Iddlc_dlcc and then CategMovFin_dlcc. The loop below follows
		' that order, so the column list and the positional placeholders match.
		Me.CreateParameters(cmd)

		For Each p as UAUADODB.Parameter in cmd.Parameters
			sqlFields.Append("[")
			' The column name is taken from the parameter name with '@' removed, so parameter
			' names must equal column names.
			sqlFields.Append(p.Name.Replace("@", ""))
			sqlFields.Append("],")

			sqlValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma. With both parameters this yields
		' INSERT INTO [DistribuicaoLucroComposicaoCategoria] ([Iddlc_dlcc],[CategMovFin_dlcc])
		' VALUES (?,?).
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlFields.ToString(0, sqlFields.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1))

		Return cmd

	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command  = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		' The base class builds the UPDATE text from the same parameter collection that
		' CreateParameters filled.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sqlFields As New StringBuilder()
		Dim cmd As UAUADODB.Command  = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Only the two key parameters are bound, and the WHERE text below comes from
		' GetWherePrimaryKey, so a delete matches rows by key alone.
		cmd.Parameters.Append(Parameters.Iddlc_dlcc)
		cmd.Parameters.Append(Parameters.CategMovFin_dlcc)


		' The parameter declaration text goes first and the DELETE statement is appended after it,
		' the same layout that LoadByPrimaryKey uses.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey

		return cmd

	End Function

	Private Sub CreateParameters(ByVal cmd as UAUADODB.Command)
			cmd.Parameters.Append(Parameters.Iddlc_dlcc)
			cmd.Parameters.Append(Parameters.CategMovFin_dlcc)

	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Names the key columns, CategMovFin_dlcc first and then Iddlc_dlcc, for use by the base
		' class.
		Return New String(){ "CategMovFin_dlcc" , "Iddlc_dlcc" }
	End Function


    ''' <summary>
    ''' Positions the cursor on the zero-based row Index by rewinding and stepping forward. With
    ''' RowCount 3, Index 2 takes two MoveNext calls to reach the third row. Index 5 takes two and
    ''' ends on the last row. Index 0 or below stays on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With RowCount 0 and Index 0 this branch is taken. It rewinds, and the loop from 0 to -2
        ' runs no iterations.
        If Index >= RowCount Then
            Rewind() 'end on last row 
            For i As Integer = 0 To RowCount - 2
                MoveNext()
            Next

            Exit Sub
        End If

        If Index <= 0 Then
            Rewind()
            Return
        End If

        Rewind()
        For i As Integer = 0 To Index - 1
            MoveNext()
        Next

    End Sub

	Private _joins as JoinsProxy  = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is created on first access and handed to Query.SetJoins once. Later calls
			' return the same proxy, so the query is not given a second one.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

		#Region "ValidaDados"

		Private Sub ValidaDados(ByVal objDistribuicaoLucroComposicaoCategoriaInfo As DistribuicaoLucroComposicaoCategoriaInfo)
			Try
				' ValidaDadosNotNull is the only check performed, and any exception it raises is
				' rethrown unchanged to the caller of AddNew, Insert or Alter.
				ValidaDadosNotNull(objDistribuicaoLucroComposicaoCategoriaInfo)

			Catch ex as Exception
				Throw
			End Try
		End Sub

		Private Sub ValidaDELETE(ByVal CategMovFin_dlcc As String, ByVal Iddlc_dlcc As Integer)

		End Sub

		Private Sub ValidaDadosNotNull(ByVal objDistribuicaoLucroComposicaoCategoriaInfo As DistribuicaoLucroComposicaoCategoriaInfo)
			Dim strCamposNotNulls As String = ""
			Try
			   ' Only CategMovFin_dlcc is checked because Iddlc_dlcc is an Integer and can never
			   ' be Nothing. A missing code yields the field list "CategMovFin_dlcc," with its
			   ' trailing comma.
			   If objDistribuicaoLucroComposicaoCategoriaInfo.CategMovFin_dlcc Is Nothing Then strCamposNotNulls = strCamposNotNulls & "CategMovFin_dlcc,"
			   
			   Rem "Gerando Excessão..."
			   if strCamposNotNulls <> "" then
					Throw new ExceptionValoresInvalidos("", strCamposNotNulls)
			   end if

			Catch ex as Exception
				Throw
			End Try
		End Sub

		#End Region

		Public Overloads Sub AddNew(ByVal objDistribuicaoLucroComposicaoCategoriaInfo As DistribuicaoLucroComposicaoCategoriaInfo)
			Try
				Me.ValidaDados(objDistribuicaoLucroComposicaoCategoriaInfo)

				' When rows are loaded, the cursor moves to the row with the info's key. A new row
				' is added only if that key is absent, so an existing row is overwritten instead
				' of duplicated.
				If(Me.RowCount <> 0) Then

					Me.FindByPrimaryKey(objDistribuicaoLucroComposicaoCategoriaInfo)

					If(Me.DefaultView.EOF) Then
						MyBase.AddNew()
					End If
				Else
					' With nothing loaded there is no row to search, so a new row is always added.
					MyBase.AddNew()
				End If

				       ' The values are assigned to whichever row is current, either the row just
				       ' added or the existing row that FindByPrimaryKey found.
				       Me.Iddlc_dlcc = objDistribuicaoLucroComposicaoCategoriaInfo.Iddlc_dlcc
				       Me.CategMovFin_dlcc = objDistribuicaoLucroComposicaoCategoriaInfo.CategMovFin_dlcc

			Catch ex as Exception
				Throw
			End Try
		End Sub

		Public Sub Insert(ByVal objDistribuicaoLucroComposicaoCategoriaInfo As DistribuicaoLucroComposicaoCategoriaInfo)
			Try
				Me.ValidaDados(objDistribuicaoLucroComposicaoCategoriaInfo)
				' Info here is the Talledex.UAU.DAL.Info alias imported at the top, and the base
				' Insert receives the same object.
				MyBase.Insert(CType(objDistribuicaoLucroComposicaoCategoriaInfo, Info))

			Catch ex as Exception
				Throw
			End Try
		End Sub

		Public Sub Alter(ByVal objDistribuicaoLucroComposicaoCategoriaInfo As DistribuicaoLucroComposicaoCategoriaInfo)
			Try
				Me.ValidaDados(objDistribuicaoLucroComposicaoCategoriaInfo)   
				MyBase.Alter(CType(objDistribuicaoLucroComposicaoCategoriaInfo, Info))
			Catch ex as Exception
				Throw
			End Try
		End Sub

		Public Sub Delete(ByVal CategMovFin_dlcc As String, ByVal Iddlc_dlcc As Integer)  
			Try	

				ValidaDELETE(CategMovFin_dlcc, Iddlc_dlcc)

						' Wraps the key pair in an info object and hands it to the info overload,
						' so both Delete paths share one implementation.
						Dim objDistribuicaoLucroComposicaoCategoria as new DistribuicaoLucroComposicaoCategoriaInfo()
		objDistribuicaoLucroComposicaoCategoria.Iddlc_dlcc = Iddlc_dlcc
		objDistribuicaoLucroComposicaoCategoria.CategMovFin_dlcc = CategMovFin_dlcc

				Delete(objDistribuicaoLucroComposicaoCategoria)
				
			Catch ex as Exception 
				Throw
			End Try
		End Sub

		Public Sub Delete(ByVal objDistribuicaoLucroComposicaoCategoriaInfo As DistribuicaoLucroComposicaoCategoriaInfo)
			Dim dlc As New DistribuicaoLucroComposicaoCategoria()

			Try	

				Me.ValidaDELETE(objDistribuicaoLucroComposicaoCategoriaInfo.CategMovFin_dlcc, objDistribuicaoLucroComposicaoCategoriaInfo.Iddlc_dlcc)
				' The database delete runs first. The block below only keeps the locally loaded
				' recordset consistent with it.
				MyBase.Delete(CType(objDistribuicaoLucroComposicaoCategoriaInfo, Info))

				If(Me.RowCount <> 0) Then

					' The cursor position and filter are saved before FindByPrimaryKey moves the
					' cursor, and restored at the end so the caller's view is unchanged.
					Me.ArmazenarPosicaoEFiltro()
					Dim infoPk As New DistribuicaoLucroComposicaoCategoriaInfo()

					infoPk.Iddlc_dlcc = objDistribuicaoLucroComposicaoCategoriaInfo.Iddlc_dlcc
					infoPk.CategMovFin_dlcc = objDistribuicaoLucroComposicaoCategoriaInfo.CategMovFin_dlcc

					Me.FindByPrimaryKey(infoPk)

					If(Not Me.DefaultView.EOF) Then
						' Removes the matching row from the in-memory recordset and accepts the
						' change at once, so the deleted row does not remain in the loaded set.
						Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
						Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
					End If

					Me.RestaurarPosicaoFiltro()

				End If

			Catch ex as Exception 
				Throw
			End Try

		End Sub

	Function GetInfoData() As DistribuicaoLucroComposicaoCategoriaInfo

		Dim inf As New DistribuicaoLucroComposicaoCategoriaInfo()
		' Default info is returned when BOF or EOF is set, which for an ADO recordset means there
		' is no current row.
		If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then
			' These values are read through the typed properties, so they come from the row the
			' cursor currently points at.
			inf.Iddlc_dlcc = Me.Iddlc_dlcc
			inf.CategMovFin_dlcc = Me.CategMovFin_dlcc

		End If
		Return inf
	End Function
	
	#Region "Classes Auxiliares"
	
	<ComVisible(False)> Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter 



		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' An unknown alias returns Nothing. A known alias returns a new JoinClause on
				' every call, so the cached join conditions of one JoinClause are not shared with
				' the next.
				If MyBase.Contains(JoinedAlias) = True Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
		 
	End Class
	
	<ComVisible(False)> Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "JoinParameter TearOff's"
		<ComVisible(False)> Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Iddlc_dlcc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					' An existing condition for this column is reused, so repeated reads do not
					' add a second condition to the join.
					If _clause.JoinConditions.ContainsKey(ColumnNames.Iddlc_dlcc) Then
						where = _clause.JoinConditions(ColumnNames.Iddlc_dlcc)
					Else
						' A new condition compares this column for equality and is tagged with
						' this table's name as its last argument.
						where = New JoinCondition(ColumnNames.Iddlc_dlcc, Parameters.Iddlc_dlcc,  _
					                "",WhereParameter.Operand.Equal,false,Nothing, _
					                    "DistribuicaoLucroComposicaoCategoria")
						_clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property

			Public ReadOnly Property CategMovFin_dlcc() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey(ColumnNames.CategMovFin_dlcc) Then
						where = _clause.JoinConditions(ColumnNames.CategMovFin_dlcc)
					Else
						where = New JoinCondition(ColumnNames.CategMovFin_dlcc, Parameters.CategMovFin_dlcc,  _
					                "",WhereParameter.Operand.Equal,false,Nothing, _
					                    "DistribuicaoLucroComposicaoCategoria")
						_clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
		#End Region	

		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Clears the join's conditions and both cached fields together. The column properties then
		''' build new conditions instead of returning ones that were removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Iddlc_dlcc_J = Nothing
			Me._CategMovFin_dlcc_J = Nothing
		End Sub
		
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim columnName As String
			
			If(FromJoinClause Is Nothing) Then
				' Without a source clause the bare column name is used. With one, the name is
				' alias-qualified: alias C and parameter @Iddlc_dlcc give [C].[Iddlc_dlcc].
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			Dim where As JoinCondition = Nothing

			' If a condition already exists under the same column name it is returned as it is,
			' and the Operand argument of this call is ignored.
			If Me._joinparameter.JoinConditions.ContainsKey(columnName) = True Then
				where = Me._joinparameter.JoinConditions(columnName)
			Else
				Dim JoinColumnName As String = columnName

				where = New JoinCondition(JoinColumnName, ColumnParameter, _
					"", Operand,false,Nothing, _
						Nothing)

				Me._joinparameter.AddJoinCondition(where)
			End If

			Return where
		End Function
		
		Public ReadOnly Property Iddlc_dlcc() As Talledex.UAU.DAL.JoinCondition
			Get
				' The first read delegates to the tear-off and keeps the result until
				' ClearJoinConditions resets it.
				If Me._Iddlc_dlcc_J Is Nothing Then
					Me._Iddlc_dlcc_J = Me.TearOff.Iddlc_dlcc
				End If
				return Me._Iddlc_dlcc_J
			End Get
		End Property

		Public ReadOnly Property CategMovFin_dlcc() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._CategMovFin_dlcc_J Is Nothing Then
					Me._CategMovFin_dlcc_J = Me.TearOff.CategMovFin_dlcc
				End If
				return Me._CategMovFin_dlcc_J
			End Get
		End Property


		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
		Private _Iddlc_dlcc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _CategMovFin_dlcc_J As Talledex.UAU.DAL.JoinCondition = Nothing

	End Class

	#End Region
End Class
