' Maps the TabRet table, with a SmallInt identity key Num_ret and a VarChar(100) Descr_ret, onto a
' SqlClientEntity recordset. It builds ADODB commands for load, insert, update and delete. The
' Where, Aggregate and Joins properties lazily create helper objects that register parameters on
' the inherited Query. The typed properties read and write the current row. AddNew, Insert, Alter
' and Delete take a TabRetInfo, validate it through ValidaDados, and then pass it to the base
' class. Delete also removes the matching row from the loaded recordset.
#Region " Imports "
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.UAUADODBUtil
Imports UAUADODB
#End Region

Public MustInherit Class _TabRet
	Inherits Talledex.UAU.DAL.SqlClientEntity

	Private fields As MyFields = New MyFields()

		''' <summary>
		''' Every SQL string built in this class uses QuerySource as the table name, so it must be
		''' set here, before any load or command call.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "TabRet"
		End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
			
	End Sub
	
	Public Function LoadAll() As Boolean

		Dim parms As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms)

	End Function

	''' <summary>
	''' The command is the parameter declaration built from parms, then the SELECT, then the
	''' primary-key WHERE text from the base class. sqlAppend is still empty when it is first
	''' concatenated; only its later value reaches LoadFromSql.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Num_ret As Int16) As Boolean
		Dim parms As ListDictionary = new ListDictionary()
		Dim sqlAppend As String = ""

		parms.Add(Parameters.Num_ret, Num_ret)

		Dim sqlCommand As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

		sqlCommand = sqlCommand & "SELECT * FROM [" + Me.QuerySource + "] WHERE " & sqlAppend


		sqlAppend = MyBase.GetWherePrimaryKey()


		Return MyBase.LoadFromSql(sqlCommand & sqlAppend, parms)

	End Function

	''' <summary>
	''' The Static local lives for the life of this instance, so each entity creates one
	''' TabRetColumnNames and hands out that same object on every later call.
	''' </summary>
	Public Function ColumnNamesCOM() As TabRetColumnNames

		Static mColumnNames As TabRetColumnNames
		
		If mColumnNames Is Nothing Then
			mColumnNames = New TabRetColumnNames()
		End If

		Return mColumnNames

	End Function


	Public Overridable Property Num_ret() As Int16
		Get
			   Return MyBase.GetShort(ColumnNames.Num_ret)
		End Get
		Set(ByVal Value As Int16)
				MyBase.SetShort(ColumnNames.Num_ret, Value)
		End Set
	End Property

	Public Overridable Property Descr_ret() As String
		Get
			   Return MyBase.GetString(ColumnNames.Descr_ret)
		End Get
		Set(ByVal Value As String)
				MyBase.SetString(ColumnNames.Descr_ret, Value)
		End Set
	End Property


	''' <summary>
	''' String view of Num_ret: a null column reads as an empty string, and assigning an empty
	''' string sets the column to null instead of converting it.
	''' </summary>
	Public Overridable Property s_Num_ret() As String
		Get
			If Me.IsColumnNull(ColumnNames.Num_ret) Then
				return String.Empty
			
			Else
				Return MyBase.GetShortAsString(ColumnNames.Num_ret)
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Num_ret)
			Else
				Me.Num_ret = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same null and empty-string mapping as s_Num_ret, applied to Descr_ret.
	''' </summary>
	Public Overridable Property s_Descr_ret() As String
		Get
			If Me.IsColumnNull(ColumnNames.Descr_ret) Then
				return String.Empty
			
			Else
				Return MyBase.GetStringAsString(ColumnNames.Descr_ret)
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Descr_ret)
			Else
				Me.Descr_ret = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

		''' <summary>
		''' Created on first access and kept, so WhereClause's per-column caching lasts across calls
		''' on this entity.
		''' </summary>
		Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property

	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property
	
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' The placeholders are positional "?", so their order follows CreateParameters: Descr_ret goes
	''' in the column list and Num_ret is the last "?". That last "?" receives SCOPE_IDENTITY() as
	''' an output parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

		Dim strInsert As New StringBuilder
		Dim strValues As New StringBuilder

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		' Every parameter except the identity becomes a bracketed column with a "?" placeholder.
		' Each one leaves a trailing comma, which the ToString(0, Length - 1) calls below cut off.
		For Each p As UAUADODB.Parameter In cmd.Parameters
			If p.Name <> Parameters.Num_ret.Name Then

				strInsert.Append("[")
				strInsert.Append(p.Name.Replace("@", ""))
				strInsert.Append("],")

				strValues.Append("?,")

			End If
		Next

		Dim identityParam As UAUADODB.Parameter = New UAUADODB.ParameterClass
		identityParam = cmd.Parameters(Parameters.Num_ret.Name)
		identityParam.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

		' With the current parameters the text is "INSERT INTO [TabRet] ([Descr_ret]) VALUES (?)
		' SELECT ? = SCOPE_IDENTITY()". The inserted row's new key comes back through the Num_ret
		' output parameter.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() { Me.QuerySource, strInsert.ToString(0, strInsert.Length - 1), strValues.ToString(0, strValues.Length - 1), "?" })

		Return cmd

	End Function

	''' <summary>
	''' Uses the same parameter set as the insert. The base class builds the UPDATE statement text
	''' from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() as UAUADODB.Command
		Dim cmd As UAUADODB.Command  = new UAUADODB.CommandClass

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Only the key parameter is appended. The text is its declaration, prefixed by
	''' CriaDeclaracaoParametros, followed by the DELETE with the base class's primary-key WHERE.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() as UAUADODB.Command

		Dim strUpdate As New StringBuilder
		Dim cmd As UAUADODB.Command  = New UAUADODB.CommandClass

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append( Parameters.Num_ret )

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		With cmd
				.CommandText = .CommandText + "DELETE FROM [" + Me.QuerySource & "] WHERE " + MyBase.GetWherePrimaryKey()
		End With

		Return cmd		

	End Function

	''' <summary>
	''' The append order sets the positional order that GetInsertCommand relies on. Swapping these
	''' lines would bind the values to the wrong placeholders.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		
		cmd.Parameters.Append( Parameters.Descr_ret )
		cmd.Parameters.Append( Parameters.Num_ret )
	End Sub

	''' <summary>
	''' Num_ret is both the only primary-key column and the identity column.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() as String()
		Return New String(){ColumnNames.Num_ret}
	End Function

	Protected Overrides Function GetIdentityField() as String
		Return ColumnNames.Num_ret
	End Function

	<ComVisible(False)> _
	Public Class Parameters

		''' <summary>
		''' Each access calls CriaADODBAParameter again with the name, SQL type and size; SmallInt
		''' is given size 0 and Descr_ret is given 100.
		''' </summary>
		Public Shared ReadOnly Property Num_ret() As UAUADODB.Parameter
			Get
				Return CriaADODBAParameter("@Num_ret", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Descr_ret() As UAUADODB.Parameter
			Get
				Return CriaADODBAParameter("@Descr_ret", System.Data.SqlDbType.VarChar, 100)
			End Get
		End Property

	End Class

	''' <summary>
	''' COM-visible twin of ColumnNames. It exposes the same literal column names as instance
	''' properties, because the Const fields are marked not COM-visible.
	''' </summary>
	<ComClass()> _
	Public Class TabRetColumnNames

		Public ReadOnly Property Num_ret() As String
			Get
				Return "Num_ret"
			End Get
		End Property

		Public ReadOnly Property Descr_ret() As String
			Get
				Return "Descr_ret"
			End Get
		End Property


		End Class

	<ComVisible(False)> _
	Public Class ColumnNames

		Public Const Num_ret As String = "Num_ret"
		Public Const Descr_ret As String = "Descr_ret"

	End Class

	Private class MyFields
	
		Public Property Num_ret() As Field
			Get
				Return _Num_ret
			End Get
			Set(ByVal value As Field)
				_Num_ret = value
			End Set
		End Property
		Private _Num_ret As Field

		Public Property Descr_ret() As Field
			Get
				Return _Descr_ret
			End Get
			Set(ByVal value As Field)
				_Descr_ret = value
			End Set
		End Property
		Private _Descr_ret As Field

	End Class


	<ComVisible(False)> _
	Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Each property access builds a new WhereParameter comparing with Equal and adds it to the
		''' entity's Query. Repeated access would therefore add repeated conditions; WhereClause's
		''' cache prevents that.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	
		Public ReadOnly Property Num_ret() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ret, Parameters.Num_ret, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descr_ret() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_ret, Parameters.Descr_ret, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' Calls the tear-off only on first access, so Where.Num_ret registers a single condition
		''' until WhereClauseReset clears the cache.
		''' </summary>
		Public ReadOnly Property Num_ret() As WhereParameter 
			Get
				If _Num_ret_W Is Nothing Then
					_Num_ret_W = TearOff.Num_ret
				End If
				Return CType(_Num_ret_W, WhereParameter)
			End Get
		End Property

		Public ReadOnly Property Descr_ret() As WhereParameter 
			Get
				If _Descr_ret_W Is Nothing Then
					_Descr_ret_W = TearOff.Descr_ret
				End If
				Return CType(_Descr_ret_W, WhereParameter)
			End Get
		End Property

		Private _Num_ret_W As WhereParameter = Nothing
		Private _Descr_ret_W As WhereParameter = Nothing

		''' <summary>
		''' Clears both cached parameters and flushes the query's where list, so the next property
		''' access registers a fresh condition.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_ret_W = Nothing
		_Descr_ret_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffWhereParameter
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _entity As BusinessEntity
	End Class

	<ComVisible(False)> _
	Public Class AggregateClause

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Same pattern as the where tear-off: each access creates and registers a new
		''' AggregateParameter.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub

		Public ReadOnly Property Num_ret() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ret, Parameters.Num_ret)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descr_ret() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_ret, Parameters.Descr_ret)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
#End Region	

		''' <summary>
		''' Cached like WhereClause, so repeated Aggregate.Num_ret access adds only one aggregate
		''' until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Num_ret() As AggregateParameter 
			Get
				If _Num_ret_W Is Nothing Then
					_Num_ret_W = TearOff.Num_ret
				End If
				Return CType(_Num_ret_W, AggregateParameter)
			End Get
		End Property

		Public ReadOnly Property Descr_ret() As AggregateParameter 
			Get
				If _Descr_ret_W Is Nothing Then
					_Descr_ret_W = TearOff.Descr_ret
				End If
				Return CType(_Descr_ret_W, AggregateParameter)
			End Get
		End Property

		Private _Num_ret_W As AggregateParameter = Nothing
		Private _Descr_ret_W As AggregateParameter = Nothing

		Public Sub AggregateClauseReset()

		_Num_ret_W = Nothing
		_Descr_ret_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffAggregateParameter
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Wraps one JoinParameter. Conditions live in that parameter's JoinConditions, keyed by column
	''' text, and the _J fields only cache lookups within this wrapper.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

	Public ReadOnly Property Num_ret() As JoinCondition
			Get
				If _Num_ret_J Is Nothing Then
					_Num_ret_J = Me.TearOff.Num_ret
				End If
				Return CType(_Num_ret_J, JoinCondition)
			End Get
		End Property

		Public ReadOnly Property Descr_ret() As JoinCondition
			Get
				If _Descr_ret_J Is Nothing Then
					_Descr_ret_J = Me.TearOff.Descr_ret
				End If
				Return CType(_Descr_ret_J, JoinCondition)
			End Get
		End Property

		Private _Num_ret_J As JoinCondition = Nothing
		Private _Descr_ret_J As JoinCondition = Nothing

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Private _tearOff As TearOffJoinParameter
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName as string)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		
		''' <summary>
		''' Empties the underlying condition dictionary and also drops the cached conditions. Stale
		''' cached objects would otherwise point at removed entries.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_ret_J = Nothing
			_Descr_ret_J = Nothing
		End Sub
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, _
        Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim joincondition As JoinCondition
            Dim col as string

            If FromJoinClause is Nothing then
                col = CType(ColumnParameter, UAUADODB.Parameter).Name.Replace("@","")
            Else
                col = "["& FromJoinClause._joinparameter.JoinedAlias & "].[" & CType(ColumnParameter, UAUADODB.Parameter).Name.Replace("@","") & "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(col) then
                joincondition = _joinparameter.JoinConditions.Item(col)
            Else
                joincondition = New JoinCondition(col, ColumnParameter, "", Operand, false, Nothing, Nothing)
                _joinparameter.AddJoinCondition(joincondition)
            End If
            Return joincondition
        End Function

        Private _joinparameter As JoinParameter
		''' <summary>
		''' Looks up or creates the condition keyed by the bare column name, tagging new ones with
		''' table "TabRet". Repeated access returns the same stored condition rather than adding
		''' another.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub

		Public ReadOnly Property Num_ret() As JoinCondition
			Get
				Dim joincondition As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Num_ret) Then
					joincondition = _clause.JoinConditions.Item(ColumnNames.Num_ret)
				Else
					joincondition = New JoinCondition(ColumnNames.Num_ret, Parameters.Num_ret, "", WhereParameter.Operand.Equal, false, nothing, "TabRet")
					_clause.AddJoinCondition(joincondition)
				End If
				Return joincondition
			End Get
		End Property

		Public ReadOnly Property Descr_ret() As JoinCondition
			Get
				Dim joincondition As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Descr_ret) Then
					joincondition = _clause.JoinConditions.Item(ColumnNames.Descr_ret)
				Else
					joincondition = New JoinCondition(ColumnNames.Descr_ret, Parameters.Descr_ret, "", WhereParameter.Operand.Equal, false, nothing, "TabRet")
					_clause.AddJoinCondition(joincondition)
				End If
				Return joincondition
			End Get
		End Property


        Private _clause as JoinParameter
		End Class	

	End Class

#Region "JoinsProxy Class"
	''' <summary>
	''' The indexer wraps the stored JoinParameter in a new JoinClause on every call, and returns
	''' Nothing for an unknown alias. Conditions persist in the JoinParameter; the wrapper's caches
	''' do not.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter		
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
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
	''' Positions by rewinding and stepping forward, so cost grows with Index. Zero or a negative
	''' index lands on the first row; an index at or above RowCount steps RowCount - 1 times and
	''' ends on the last row.
	''' </summary>
	Public Sub Item(Index As Integer)

        If Index >= Me.RowCount Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            If Index <= 0 Then
                Me.Rewind()
            Else

                Me.Rewind()
                For i As Integer = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If

    End Sub


    Private _joins As JoinsProxy = nothing


	''' <summary>
	''' Created once and registered with the query through SetJoins at that moment. Later accesses
	''' return the same proxy without registering it again.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing then
				_joins = New JoinsProxy
				MyBase.Query.SetJoins(_joins)
			End If	

			Return _joins
		End Get
	End Property

    ''' <summary>
    ''' Rethrows with Throw alone, keeping the original stack trace of any validation failure.
    ''' </summary>
    Private Sub ValidaDados(objTabRetInfo As TabRetInfo)
        Try
            ValidaDadosNotNull(objTabRetInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub
    Private Sub ValidaDELETE(Num_ret As Int16)

    End Sub

    ''' <summary>
    ''' Collects the missing field names into a comma-terminated list, for example "Descr_ret,", and
    ''' throws one ExceptionValoresInvalidos carrying it. Only Is Nothing is tested, so an empty
    ''' Descr_ret passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objTabRetInfo As TabRetInfo)
        Dim campos As String = ""
        Try

            If objTabRetInfo.Descr_ret Is Nothing Then
                campos = campos & "Descr_ret,"
            End If

            If campos <> "" Then
                Throw New ExceptionValoresInvalidos("", campos)
            End If
        Catch ex As Exception

            Throw

        End Try
    End Sub
    ''' <summary>
    ''' When rows are loaded, it first searches for the info's key; if a row is found (not EOF),
    ''' that row is overwritten instead of a new one being added. With no rows it always adds. Only
    ''' Descr_ret is copied; Num_ret is not assigned here.
    ''' </summary>
    Public Overloads Sub AddNew(objTabRetInfo As TabRetInfo)
        Try
            ValidaDados(objTabRetInfo)

            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objTabRetInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            Me.Descr_ret = objTabRetInfo.Descr_ret

        Catch ex As Exception

            Throw

        End Try

    End Sub
    ''' <summary>
    ''' Validation runs before the base insert. The returned value is objTabRetInfo.Num_ret as read
    ''' after MyBase.Insert, widened to Integer.
    ''' </summary>
    Public Function Insert(objTabRetInfo As TabRetInfo) As Integer
        Try
            ValidaDados(objTabRetInfo)

            MyBase.Insert(objTabRetInfo)

            Return objTabRetInfo.Num_ret

        Catch ex As Exception

            Throw

        End Try
    End Function

    Public Sub Alter(objTabRetInfo As TabRetInfo)
        Try
            ValidaDados(objTabRetInfo)

            MyBase.Alter(objTabRetInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Builds a TabRetInfo that carries only the key and delegates to the overload below.
    ''' </summary>
    Public Sub Delete(Num_ret As Int16)
        Try

            ValidaDELETE(Num_ret)
            Dim objTabRetInfo As TabRetInfo = New TabRetInfo
            objTabRetInfo.Num_ret = Num_ret
            Delete(objTabRetInfo)
        Catch ex As Exception

            Throw

        End Try
    End Sub
    ''' <summary>
    ''' Deletes in the database first. If rows are loaded, it then finds the same key in the local
    ''' recordset, deletes that row and accepts the change. Position and filter are saved and
    ''' restored around the lookup because FindByPrimaryKey moves the cursor.
    ''' </summary>
    Public Sub Delete(objTabRetInfo As TabRetInfo)

        Dim oSqlClientEntity As TabRet

        oSqlClientEntity = New TabRet

        Try

            ValidaDELETE(objTabRetInfo.Num_ret)

            MyBase.Delete(objTabRetInfo)

            If Me.RowCount <> 0 Then


                Me.ArmazenarPosicaoEFiltro()

                Dim itemInfo As New TabRetInfo
                itemInfo.Num_ret = objTabRetInfo.Num_ret
                MyBase.FindByPrimaryKey(itemInfo)

                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception

            Throw

        End Try
    End Sub


    Public Function GetInfoData() As TabRetInfo

        Dim objTabRetInfo As New TabRetInfo

        ' Values are copied only when the view is at neither BOF nor EOF; with no current row it
        ' yields a TabRetInfo with default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objTabRetInfo.Num_ret = Me.Num_ret
            objTabRetInfo.Descr_ret = Me.Descr_ret
        End If

        Return objTabRetInfo
    End Function

End Class
