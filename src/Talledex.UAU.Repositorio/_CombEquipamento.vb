' Maps the CombEquipamento table, keyed by the pair CodTComb_Cequ and NumPatEqu_Cequ, onto an
' ADO-backed entity built on SqlClientEntity. Loading goes through LoadFromSql, using SQL built
' from QuerySource and the base class's primary-key WHERE text. Inserts, updates and deletes come
' from the overridden Get*Command methods, whose ADO parameters all come from the shared
' Parameters class. Where, Aggregate and Joins are helpers created on first use; reading their
' column properties registers conditions on the entity's Query. The Info-based methods validate a
' CombEquipamentoInfo, pass it to the base class, and keep the loaded rows in step with what was
' written.
Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Text
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Collections.Specialized
Imports Microsoft.VisualBasic

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio.Info
Imports UAUADODB

Public MustInherit Class _CombEquipamento
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " Constructor "

	Public Sub New()
		' QuerySource is the table name that every SQL string in this class is built from, and it
		' is also the source passed when WHERE parameters are registered.
		Me.QuerySource = "CombEquipamento"
    End Sub
#End Region

#Region " AddNew "
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
#End Region

    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource)
    End Function

#Region "LoadByPrimaryKeyParameter"

    ''' <summary>
    ''' Puts both key values in a dictionary keyed by their ADO parameter objects. The parameter
    ''' declaration text comes first, followed by a SELECT whose WHERE text comes from the base
    ''' class's GetWherePrimaryKey, and the dictionary is passed along so the values are bound when
    ''' the query runs.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodTComb_Cequ As String, ByVal NumPatEqu_Cequ As Integer) As Boolean

        Dim parms As ListDictionary = New ListDictionary
        Dim sqlDeclaracaoParamentros As String = ""

        parms.Add(_CombEquipamento.Parameters.CodTComb_Cequ, CodTComb_Cequ)
        parms.Add(_CombEquipamento.Parameters.NumPatEqu_Cequ, NumPatEqu_Cequ)

        sqlDeclaracaoParamentros = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parms)
        sqlDeclaracaoParamentros = sqlDeclaracaoParamentros & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & ""

        Dim wherePK As String = Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sqlDeclaracaoParamentros & wherePK, parms)

    End Function

#End Region

	Public Function ColumnNamesCOM() As CombEquipamentoColumnNames
        ' A Static local in an instance method lives once per entity instance, so each entity
        ' builds its column-name object on the first call and returns that same object afterwards.
        Static ii As CombEquipamentoColumnNames
        If ii Is Nothing Then
            ii = New CombEquipamentoColumnNames()
        End If
        Return ii
    End Function

#Region "String Property Definitions"

	Public Overridable Property CodTComb_Cequ() As String
		Get
			' GetField resolves the ADO field from this instance's MyFields slot together with the
			' column name. The typed getters and setters all route through it.
			Return MyBase.GetString(MyBase.GetField(fields.CodTComb_Cequ, "CodTComb_Cequ"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodTComb_Cequ, "CodTComb_Cequ"), Value)
		End Set
	End Property

	Public Overridable Property NumPatEqu_Cequ() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumPatEqu_Cequ, "NumPatEqu_Cequ"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumPatEqu_Cequ, "NumPatEqu_Cequ"), Value)
		End Set
	End Property

	''' <summary>
	''' String view of the column: a database null reads as an empty string, and assigning an empty
	''' string writes a null instead of an empty value.
	''' </summary>
	Public Overridable Property s_CodTComb_Cequ() As String
		Get
			If MyBase.IsColumnNull("CodTComb_Cequ") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodTComb_Cequ, "CodTComb_Cequ"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodTComb_Cequ")
			Else
				' A non-empty value is converted by SetStringAsString and then stored through the
				' typed property, so both paths end at the same field.
				Me.CodTComb_Cequ = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For example, assigning "42" passes through SetIntegerAsString and then the integer setter,
	''' while assigning "" sets NumPatEqu_Cequ to null.
	''' </summary>
	Public Overridable Property s_NumPatEqu_Cequ() As String
		Get
			If MyBase.IsColumnNull("NumPatEqu_Cequ") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPatEqu_Cequ, "NumPatEqu_Cequ"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumPatEqu_Cequ")
			Else
				Me.NumPatEqu_Cequ = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "Where Clause"

#Region "class WhereParameter"

    ''' <summary>
    ''' Collects WHERE conditions for the entity's dynamic query. Each cached column property
    ''' registers its equality condition once, until WhereClauseReset is called.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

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

        Private _tearOff As TearOffWhereParameter

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

		
			''' <summary>
			''' Each read creates a new equality WhereParameter and adds it to the entity's Query.
			''' Reading this property directly twice therefore registers two conditions.
			''' </summary>
			Public ReadOnly Property CodTComb_Cequ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTComb_Cequ, Parameters.CodTComb_Cequ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPatEqu_Cequ() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPatEqu_Cequ, Parameters.NumPatEqu_Cequ, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class

		''' <summary>
		''' The first read goes through TearOff and registers the condition. Later reads return the
		''' cached parameter, so the condition is not added again.
		''' </summary>
		Public ReadOnly Property CodTComb_Cequ() As WhereParameter
			Get 
				If _CodTComb_Cequ_W Is Nothing Then
					_CodTComb_Cequ_W = TearOff.CodTComb_Cequ
				End If
				Return _CodTComb_Cequ_W
			End Get
		End Property

		Public ReadOnly Property NumPatEqu_Cequ() As WhereParameter
			Get 
				If _NumPatEqu_Cequ_W Is Nothing Then
					_NumPatEqu_Cequ_W = TearOff.NumPatEqu_Cequ
				End If
				Return _NumPatEqu_Cequ_W
			End Get
		End Property

		Private _CodTComb_Cequ_W As WhereParameter = Nothing
		Private _NumPatEqu_Cequ_W As WhereParameter = Nothing

		''' <summary>
		''' The cached parameters and the Query's WHERE list are cleared together. If only the
		''' caches were cleared, stale conditions would stay in the query. If only the query were
		''' flushed, the cached parameters would no longer be registered with it and would never be
		''' added again.
		''' </summary>
		Public Sub WhereClauseReset()

		_CodTComb_Cequ_W = Nothing
		_NumPatEqu_Cequ_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' The WhereClause is created on first access and bound to this entity. Its caches therefore
    ''' last for the life of the entity.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Works like WhereClause but adds AggregateParameter entries to the Query. Each column is
    ''' registered once per AggregateClauseReset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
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

            <System.Runtime.InteropServices.ComVisible(False)>
            Public Class TearOffAggregateParameter

                Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property CodTComb_Cequ() As AggregateParameter
				Get
					' Builds a new AggregateParameter and adds it on every read; the caching
					' property below keeps this from happening more than once.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTComb_Cequ, Parameters.CodTComb_Cequ)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			Public ReadOnly Property NumPatEqu_Cequ() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPatEqu_Cequ, Parameters.NumPatEqu_Cequ)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class

		Public ReadOnly Property CodTComb_Cequ() As AggregateParameter
			Get
				If _CodTComb_Cequ_W Is Nothing Then
					_CodTComb_Cequ_W = TearOff.CodTComb_Cequ
				End If
				Return _CodTComb_Cequ_W
			End Get
		End Property
		Public ReadOnly Property NumPatEqu_Cequ() As AggregateParameter
			Get
				If _NumPatEqu_Cequ_W Is Nothing Then
					_NumPatEqu_Cequ_W = TearOff.NumPatEqu_Cequ
				End If
				Return _NumPatEqu_Cequ_W
			End Get
		End Property

		Private _CodTComb_Cequ_W As AggregateParameter = Nothing
		Private _NumPatEqu_Cequ_W As AggregateParameter = Nothing

			''' <summary>
			''' Clears both cached aggregate parameters and flushes the Query's aggregate list, so
			''' the next property read registers the column again.
			''' </summary>
			Public Sub AggregateClauseReset()

		_CodTComb_Cequ_W = Nothing
		_NumPatEqu_Cequ_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

    	Private _entity As BusinessEntity

	End Class

	Public ReadOnly Property Aggregate As AggregateClause
		Get
			if _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
#End Region

#End Region

#Region "Insert Command"
    ''' <summary>
    ''' Builds INSERT text from the same parameter list that CreateParameters supplies. Names lose
    ''' their "@" and become bracketed columns, and each one gets a "?" placeholder. ToString(0,
    ''' Length - 1) drops the trailing comma, so with the two key parameters the result is INSERT
    ''' INTO [CombEquipamento] ([CodTComb_Cequ],[NumPatEqu_Cequ]) VALUES (?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim sqlBuilder As StringBuilder = New StringBuilder
        Dim FieldsBuilder As StringBuilder = New StringBuilder
        Dim ValuesBuilder As StringBuilder = New StringBuilder

        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        Dim Param As Parameter

        For Each Param In cmd.Parameters
            FieldsBuilder.Append("[")
            FieldsBuilder.Append(Param.Name.Replace("@", ""))
            FieldsBuilder.Append("],")

            ValuesBuilder.Append("?,")
        Next


        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, FieldsBuilder.ToString(0, FieldsBuilder.Length - 1), ValuesBuilder.ToString(0, ValuesBuilder.Length - 1))

        Return cmd
    End Function
#End Region

#Region "Update Command"
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        ' The base class's GetSQLUpdate builds the UPDATE text from the parameters that were just
        ' appended, so the parameter order and the statement text come from the same list.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function
#End Region

#Region "DeleteCommand"
    ''' <summary>
    ''' Appends the two key parameters, creates their declaration text from the command, and then
    ''' appends a DELETE limited by the base class's primary-key WHERE text.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim fieldsBuilder As StringBuilder = New StringBuilder

        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_CombEquipamento.Parameters.CodTComb_Cequ)
        cmd.Parameters.Append(_CombEquipamento.Parameters.NumPatEqu_Cequ)
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd
    End Function
#End Region

#Region "Create Parameters"
    ''' <summary>
    ''' Adds both column parameters in a fixed order: CodTComb_Cequ first, then NumPatEqu_Cequ. The
    ''' insert field list and the update text depend on this order.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(_CombEquipamento.Parameters.CodTComb_Cequ)
        cmd.Parameters.Append(_CombEquipamento.Parameters.NumPatEqu_Cequ)

    End Sub
#End Region

#Region "Parameters"
        <System.Runtime.InteropServices.ComVisible(False)>
    Public class Parameters

		
		''' <summary>
		''' Calls CriaADODBAParameter on every access, declaring the column as VarChar with size 5.
		''' </summary>
		Public Shared ReadOnly Property CodTComb_Cequ As UAUADODB.Parameter
			Get
				return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodTComb_Cequ", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumPatEqu_Cequ As UAUADODB.Parameter
			Get
				' Declared as Int with size 0, because the size is not used to define an integer
				' column.
				return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumPatEqu_Cequ", SqlDbType.Int, 0)
			End Get
		End Property
		
	End Class
#End Region

#Region "ColumnNamesPrimaryKey"
    ''' <summary>
    ''' The array bound of 1 gives two elements, one for each column of the composite key, in the
    ''' same order as CreateParameters.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim ArrBuscaFK(1) As String
		ArrBuscaFK(0) = "CodTComb_Cequ"
		ArrBuscaFK(1) = "NumPatEqu_Cequ"
		Return ArrBuscaFK

    End Function
#End Region

	Public Sub Item(ByVal Index As Integer)

		Dim i As Int32 = 0

		' Index is clamped. At or past RowCount the cursor is moved RowCount - 1 times from the
		' first row and ends on the last row; at zero or below it stays on the first row.
		' Otherwise Index is zero-based: with 10 rows, Index 3 makes three MoveNext calls and
		' lands on the fourth row.
		If Index >= Me.RowCount Then 'metodo for para utillizar no dataGrid, MSFlex ou ColdFusion -> getRow()
			Me.Rewind()
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			For i = 0 To (Index - 1)
				Me.MoveNext()
			Next
		End If
	End Sub

#Region "JOINS"

	'FIX PARA JOIN
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(CType(_joins, DynamicQuery.ListJoinsParameter))
			End If
			Return CType(_joins, JoinsProxy)
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Each lookup wraps the stored JoinParameter in a new JoinClause and returns Nothing for
		''' an unknown alias. Because of this, a JoinClause's cached conditions last only as long as
		''' the caller keeps that object.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If (Me.Contains(JoinedAlias)) Then
					dim jp As JoinClause = New JoinClause(MyBase.Item(JoinedAlias))
					Return jp
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

	''' <summary>
	''' This Class Defines the Join Clause
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause
		Public Sub New (ByVal JParameter As JoinParameter)

			Me._joinparameter = JParameter

		End Sub

		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get

				' The tear-off is created once for each JoinClause and works directly on the
				' wrapped JoinParameter.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff

			End Get
		End Property

		Private _tearOff As TearOffJoinParameter

		#Region "TearOffJoinParameter Class"
		''' <summary>
		''' This is just a tear off class for JoinClause
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property CodTComb_Cequ() As JoinCondition
				Get

					Dim where As JoinCondition
							' An existing condition stored under the column name is reused. Only
							' when none exists is a new equality condition on CombEquipamento
							' created and added, so repeated reads do not add duplicates to the
							' join.
							if Me._clause.JoinConditions.ContainsKey("CodTComb_Cequ") then
								where = Me._clause.JoinConditions("CodTComb_Cequ")
							else
								where = New JoinCondition(ColumnNames.CodTComb_Cequ, _
													 Parameters.CodTComb_Cequ, _
														       "", WhereParameter.Operand.Equal, False, Nothing, "CombEquipamento")

								Me._clause.AddJoinCondition( where )

							end if
					Return where
				End Get
			End Property
			Public ReadOnly Property NumPatEqu_Cequ() As JoinCondition
				Get

					Dim where As JoinCondition
							if Me._clause.JoinConditions.ContainsKey("NumPatEqu_Cequ") then
								where = Me._clause.JoinConditions("NumPatEqu_Cequ")
							else
								where = New JoinCondition(ColumnNames.NumPatEqu_Cequ, _
													 Parameters.NumPatEqu_Cequ, _
														       "", WhereParameter.Operand.Equal, False, Nothing, "CombEquipamento")

								Me._clause.AddJoinCondition( where )

							end if
					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class

		#End Region

		''' <summary>
		''' This Adds a Column To The Selected Columns in The Query
		''' It's an equivalent to Query.AddResultColumn( Joined Table column name.ColumnName )
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' This clear all the Selected Columns in the Query
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()

		End Sub

		''' <summary>
		''' This clear all the Join Conditions ANDs OR s in the Query
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The condition list and the per-column caches are cleared together. The next property
			' read then builds and adds a new condition instead of returning one that is no longer
			' in the list.
			Me._joinparameter.JoinConditions.Clear()
			Me._CodTComb_Cequ_J = Nothing
			Me._NumPatEqu_Cequ_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As _CombEquipamento.JoinClause,ByVal ColumnParameter as UAUADODB.Parameter,Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
			Dim FromColumnName As String
				If(FromJoinClause Is Nothing) Then
					FromColumnName = ColumnParameter.Name.Replace("@","")
				Else
					FromColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" &  "." & "[" & ColumnParameter.Name.Replace("@","") & "]"
				End If

				Dim joinCond AS JoinCondition
				If(Me._joinparameter.JoinConditions.ContainsKey(FromColumnName)) Then
					joinCond = Me._joinparameter.JoinConditions(FromColumnName)
				Else
					joinCond = New JoinCondition(FromColumnName,ColumnParameter,"",Operand,false,Nothing,Nothing)
					Me._joinparameter.AddJoinCondition(joinCond)
				End If
				RETURN joinCond
		End Function

		''' <summary>
		''' This Method Verify if a Column is Contained in the Join Query
		''' </summary>
		Public ReadOnly Property CodTComb_Cequ() As JoinCondition
    		Get
        		If _CodTComb_Cequ_J Is Nothing Then
            		_CodTComb_Cequ_J = TearOff.CodTComb_Cequ
        		End If
        		Return _CodTComb_Cequ_J
    		End Get
		End Property

		''' <summary>
		''' This Method Verify if a Column is Contained in the Join Query
		''' </summary>
		Public ReadOnly Property NumPatEqu_Cequ() As JoinCondition
    		Get
        		If _NumPatEqu_Cequ_J Is Nothing Then
            		_NumPatEqu_Cequ_J = TearOff.NumPatEqu_Cequ
        		End If
        		Return _NumPatEqu_Cequ_J
    		End Get
		End Property


		Private _CodTComb_Cequ_J As JoinCondition = Nothing
		Private _NumPatEqu_Cequ_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
	End Class
#End Region

#Region "Code Inserido"

	''' <summary>
	''' The Try/Catch blocks in this region only rethrow with a bare Throw, which keeps the original
	''' exception and its stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objCombEquipamentoInfo As CombEquipamentoInfo)

		Try
			ValidaDadosNotNull(objCombEquipamentoInfo)
		Catch ex As Exception

			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal CodTComb_Cequ As String, ByVal NumPatEqu_Cequ As Integer)

	End Sub

	''' <summary>
	''' Names of missing required fields are gathered into a comma-separated list and reported in a
	''' single ExceptionValoresInvalidos. Only CodTComb_Cequ is checked; a Nothing value produces
	''' the text "CodTComb_Cequ,".
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objCombEquipamentoInfo As CombEquipamentoInfo)
		Dim campo = ""
		Try
			If objCombEquipamentoInfo.CodTComb_Cequ Is Nothing Then
				campo = campo + "CodTComb_Cequ" + ","
			End If
			If campo <> "" Then
				Throw New ExceptionValoresInvalidos("", campo)
			End If
		Catch ex As Exception

			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates the data first. Then it reuses a loaded row whose key matches the info, or adds a
	''' new row when nothing is loaded or FindByPrimaryKey leaves the view at EOF. Finally it copies
	''' both key values onto the current row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objCombEquipamentoInfo As CombEquipamentoInfo)

		Try
			ValidaDados(objCombEquipamentoInfo)


			If Me.RowCount() = 0 Then
				Me.AddNew()
			Else
				Me.FindByPrimaryKey(objCombEquipamentoInfo)
				If Me.DefaultView.EOF() Then
					Me.AddNew()
				End If
			End If

			Me.CodTComb_Cequ = objCombEquipamentoInfo.CodTComb_Cequ
			Me.NumPatEqu_Cequ = objCombEquipamentoInfo.NumPatEqu_Cequ
		Catch ex As Exception

			Throw
		End Try

	End Sub

	''' <summary>
	''' Validation runs before the base Insert. An invalid info therefore throws before any database
	''' command is built.
	''' </summary>
	Public Sub Insert(ByVal objCombEquipamentoInfo As CombEquipamentoInfo)
		Try
			ValidaDados(objCombEquipamentoInfo)
			MyBase.Insert(objCombEquipamentoInfo)
		Catch ex As Exception

			Throw
		End Try

	End Sub

	Public Sub Alter(ByVal objCombEquipamentoInfo As CombEquipamentoInfo)
		Try
			ValidaDados(objCombEquipamentoInfo)
			MyBase.Alter(objCombEquipamentoInfo)
		Catch ex As Exception

			Throw
		End Try

	End Sub

	''' <summary>
	''' Builds an Info from the two key values and delegates to the Info overload, so both overloads
	''' delete the same way.
	''' </summary>
	Public Sub Delete(ByVal CodTComb_Cequ As String, ByVal NumPatEqu_Cequ As Integer)

		Try
			ValidaDELETE(CodTComb_Cequ, NumPatEqu_Cequ)

			Dim objCombEquipamentoInfo As CombEquipamentoInfo = New CombEquipamentoInfo
			objCombEquipamentoInfo.CodTComb_Cequ = CodTComb_Cequ
			objCombEquipamentoInfo.NumPatEqu_Cequ = NumPatEqu_Cequ

			Delete(objCombEquipamentoInfo)

		Catch ex As Exception

			Throw
		End Try


	End Sub

	Public Sub Delete(ByVal objCombEquipamentoInfo As CombEquipamentoInfo)

		Dim CombEquipamento As CombEquipamento = New CombEquipamento()

		Try

			ValidaDELETE(objCombEquipamentoInfo.CodTComb_Cequ, objCombEquipamentoInfo.NumPatEqu_Cequ)

			' After the base Delete, any copy of the row in the loaded set is also removed. The
			' current position and filter are saved, the row is located by key, and it is deleted
			' and accepted if found. The position and filter are restored afterward, so callers
			' keep their place.
			MyBase.Delete(objCombEquipamentoInfo)


			If Me.RowCount() <> 0 Then
				Me.ArmazenarPosicaoEFiltro()

				Dim objCombEquipamentoFind As CombEquipamentoInfo = new CombEquipamentoInfo
				objCombEquipamentoFind.CodTComb_Cequ = objCombEquipamentoInfo.CodTComb_Cequ
				objCombEquipamentoFind.NumPatEqu_Cequ = objCombEquipamentoInfo.NumPatEqu_Cequ
				Me.FindByPrimaryKey(objCombEquipamentoFind)

				If Not Me.DefaultView.EOF() Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				Me.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception

			Throw
		End Try

	End Sub

    ''' <summary>
    ''' Copies the current row into a new CombEquipamentoInfo, which can then be passed back to
    ''' Insert, Alter or AddNew.
    ''' </summary>
    Public Function GetInfoData() As CombEquipamentoInfo

        Dim objCombEquipamentoInfo As CombEquipamentoInfo = New CombEquipamentoInfo

        ' If there is no current row, so that BOF or EOF is true, the returned info keeps its
        ' default values.
        If Not Me.DefaultView.EOF() AndAlso Not Me.DefaultView.BOF() Then

			objCombEquipamentoInfo.CodTComb_Cequ = Me.CodTComb_Cequ
			objCombEquipamentoInfo.NumPatEqu_Cequ = Me.NumPatEqu_Cequ

        End If

        Return objCombEquipamentoInfo
		End Function

#End Region

		''' <summary>
		''' Exposed to COM, so COM callers get column names from instance properties. ColumnNames
		''' below offers the same names as constants for .NET code.
		''' </summary>
		<ComClass()> _
Public Class CombEquipamentoColumnNames

	Public sub New()
	End Sub

			Public ReadOnly Property CodTComb_Cequ() As String
			Get
				Return "CodTComb_Cequ"
			End Get
		End Property
		Public ReadOnly Property NumPatEqu_Cequ() As String
			Get
				Return "NumPatEqu_Cequ"
			End Get
		End Property

End Class

	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class ColumnNames
		 
		Public Const CodTComb_Cequ As String = "CodTComb_Cequ"
		Public Const NumPatEqu_Cequ As String = "NumPatEqu_Cequ"

		Public Sub New()
		End Sub

	End Class

#Region "Private Members"

    ''' <summary>
    ''' Holds one ADO Field reference per column for this entity instance, and it is passed to
    ''' GetField on every typed property access.
    ''' </summary>
    Private fields As MyFields = New MyFields

	Private class MyFields
		
        Public Property CodTComb_Cequ As UAUADODB.Field

        Public Property NumPatEqu_Cequ As UAUADODB.Field

    End Class
#End Region

End Class
