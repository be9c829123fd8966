' Maps the RecebidasPontuacaoCampanha table onto the SqlClientEntity base: typed and string
' accessors read and write the three columns of the current row, and the Insert, Update and Delete
' command builders produce ADO commands whose positional parameters follow the order set in
' CreateParameters. Nested Parameters and ColumnNames classes supply per-column ADO parameters and
' names. These feed the Where, Aggregate and join builders, which register conditions on the
' entity's Query. The QuerySource set in the constructor names the table in every generated
' statement and query registration.
Option Strict On
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Collections.Specialized

Partial Public MustInherit Class _RecebidasPontuacaoCampanha
	Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one ADO field slot per column; each property hands its slot, together with the column
    ''' name, to the base GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()

#Region "Where Clause"
    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    Private _aggregateClause As AggregateClause = Nothing
#End Region

    ''' <summary>
    ''' Created on first call to ColumnNamesCOM and reused afterwards.
    ''' </summary>
    Private _columnNamesCOM As RecebidasPontuacaoCampanhaColumnNames

    ''' <summary>
    ''' QuerySource must hold the table name before any load, command or query clause runs, since
    ''' all of them build SQL from it.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "RecebidasPontuacaoCampanha"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with no parameters.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim paramList As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, paramList, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_rpc As Long) As Boolean
        Dim paramList As ListDictionary = New ListDictionary()
        Dim sqlWhere As String = ""
        paramList.Add(Parameters.Num_rpc, Num_rpc)
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
        sqlWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & sqlWhere, paramList, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    Public Function ColumnNamesCOM() As RecebidasPontuacaoCampanhaColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New RecebidasPontuacaoCampanhaColumnNames()
        End If
        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Num_rpc is the identity and only primary-key column, as GetIdentityField and
    ''' GetPrimaryKeyFields state, so inserts skip it and read it back.
    ''' </summary>
    Public Overridable Property Num_rpc() As Long
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.Num_rpc, "Num_rpc"))
        End Get
        Set(ByVal value As Long)
            MyBase.SetLong(MyBase.GetField(fields.Num_rpc, "Num_rpc"), value)
        End Set
    End Property

    Public Overridable Property NumRpd_rpc() As Long
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.NumRpd_rpc, "NumRpd_rpc"))
        End Get
        Set(ByVal value As Long)
            MyBase.SetLong(MyBase.GetField(fields.NumRpd_rpc, "NumRpd_rpc"), value)
        End Set
    End Property

    Public Overridable Property NumCd_rpc() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCd_rpc, "NumCd_rpc"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCd_rpc, "NumCd_rpc"), value)
        End Set
    End Property

    ''' <summary>
    ''' String form for binding: a database null reads as an empty string, and writing an empty
    ''' string stores a null rather than zero. Any other text is converted by SetLongAsString and
    ''' goes through the typed setter. The two properties below follow the same rule.
    ''' </summary>
    Public Overridable Property s_Num_rpc() As String
        Get
            If MyBase.IsColumnNull("Num_rpc") Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_rpc, "Num_rpc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Num_rpc")
            Else
                Me.Num_rpc = MyBase.SetLongAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumRpd_rpc() As String
        Get
            If MyBase.IsColumnNull("NumRpd_rpc") Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.NumRpd_rpc, "NumRpd_rpc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumRpd_rpc")
            Else
                Me.NumRpd_rpc = MyBase.SetLongAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCd_rpc() As String
        Get
            If MyBase.IsColumnNull("NumCd_rpc") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCd_rpc, "NumCd_rpc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumCd_rpc")
            Else
                Me.NumCd_rpc = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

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

#Region "Insert Method"

    ''' <summary>
    ''' Lists every parameter except Num_rpc as a column with a positional placeholder, then returns
    ''' the new identity through Num_rpc as an output parameter. The resulting text reads "INSERT
    ''' INTO [RecebidasPontuacaoCampanha] ([NumRpd_rpc],[NumCd_rpc]) VALUES (?,?) SELECT ? =
    ''' SCOPE_IDENTITY()". ADO binds these by position, so the last placeholder maps to Num_rpc only
    ''' because CreateParameters appends it last.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim sqlFields As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim sqlParams As System.Text.StringBuilder = New System.Text.StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' The parameter name is stripped of "@" to give the column name, and each entry ends with
        ' a comma that the ToString calls below trim off.
        For Each parameter As UAUADODB.Parameter In cmd.Parameters
            If parameter.Name = Parameters.Num_rpc.Name Then
                Continue For
            End If
            sqlFields.Append("[")
            sqlFields.Append(parameter.Name.Replace("@", ""))
            sqlFields.Append("],")

            sqlParams.Append("?,")
        Next

        Dim retIdentity As UAUADODB.Parameter = New ParameterClass

        ' Marking the key as output lets the value selected from SCOPE_IDENTITY come back to the
        ' caller after execution.
        cmd.Parameters(Parameters.Num_rpc.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
                                        " SELECT {3} = SCOPE_IDENTITY() " & _
                                        " ", QuerySource, sqlFields.ToString(0, sqlFields.Length - 1), _
                                            sqlParams.ToString(0, sqlParams.Length - 1), "?")

        Return cmd
    End Function
#End Region

#Region "Update Method"

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

#End Region

#Region "Delete Method"

    ''' <summary>
    ''' Only the key parameter is appended, so the WHERE text from GetWherePrimaryKey must reference
    ''' nothing beyond Num_rpc. CriaDeclaracaoParametros puts the parameter declarations in front of
    ''' the DELETE statement.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sqlWhere As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Num_rpc)

        cmd.CommandText = _
            UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM [" & QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd
    End Function

#End Region

#Region "CRUD Auxiliar"

    ''' <summary>
    ''' The order is significant: the insert SQL relies on the non-key columns coming first and
    ''' Num_rpc last to line up with its "?" placeholders.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.NumRpd_rpc)
        cmd.Parameters.Append(Parameters.NumCd_rpc)
        cmd.Parameters.Append(Parameters.Num_rpc)
    End Sub

    ''' <summary>
    ''' Num_rpc is the only key column.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_rpc"}
    End Function

    ''' <summary>
    ''' Names the column the base entity treats as database-generated; GetInsertCommand also leaves
    ''' it out of the column list.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_rpc"
    End Function

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each getter calls CriaADODBAParameter again on every access, giving the column's name, SQL
    ''' type and size 0. Parameters are therefore not shared between commands.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Num_rpc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_rpc", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumRpd_rpc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumRpd_rpc", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCd_rpc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCd_rpc", SqlDbType.Int, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' COM-visible counterpart of ColumnNames, returned by ColumnNamesCOM, for callers that cannot
    ''' read constants.
    ''' </summary>
    <ComClass()> _
    Public Class RecebidasPontuacaoCampanhaColumnNames

        Public Sub New()
            MyBase.New()
        End Sub

        Public ReadOnly Property Num_rpc() As String
            Get
                Return "Num_rpc"
            End Get
        End Property

        Public ReadOnly Property NumRpd_rpc() As String
            Get
                Return "NumRpd_rpc"
            End Get
        End Property

        Public ReadOnly Property NumCd_rpc() As String
            Get
                Return "NumCd_rpc"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Compile-time column names used as keys by the where, aggregate and join builders.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Num_rpc As String = "Num_rpc"
        Public Const NumRpd_rpc As String = "NumRpd_rpc"
        Public Const NumCd_rpc As String = "NumCd_rpc"
    End Class
#End Region

#Region "Fields"
    ''' <summary>
    ''' Slots start empty and are read and written only through the entity's GetField calls.
    ''' </summary>
    Private Class MyFields
        Private _Num_rpc As UAUADODB.Field
        Private _NumRpd_rpc As UAUADODB.Field
        Private _NumCd_rpc As UAUADODB.Field

        Public Property Num_rpc() As UAUADODB.Field
            Get
                Return _Num_rpc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Num_rpc = value
            End Set
        End Property

        Public Property NumRpd_rpc() As UAUADODB.Field
            Get
                Return _NumRpd_rpc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumRpd_rpc = value
            End Set
        End Property

        Public Property NumCd_rpc() As UAUADODB.Field
            Get
                Return _NumCd_rpc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumCd_rpc = value
            End Set
        End Property
    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Each column property creates its WhereParameter on first read through TearOff, which
    ''' registers it with the entity's Query, and then returns the cached instance. Repeated reads
    ''' therefore add one condition per column. Reading TearOff directly registers a new condition
    ''' on every access.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
	
			Public ReadOnly Property Num_rpc() As WhereParameter
				Get
					' Creates an equality condition and adds it to the query under the entity's
					' QuerySource at once, so merely reading this property changes the query.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_rpc, Parameters.Num_rpc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumRpd_rpc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumRpd_rpc, Parameters.NumRpd_rpc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCd_rpc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCd_rpc, Parameters.NumCd_rpc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause As WhereClause
		End Class
#End Region	

		''' <summary>
		''' Caching here is what stops a second read of Where.Num_rpc from adding a duplicate
		''' condition.
		''' </summary>
		Public ReadOnly Property Num_rpc() As WhereParameter 
			Get
				If _Num_rpc_W Is Nothing Then
					_Num_rpc_W = TearOff.Num_rpc
				End If
				Return _Num_rpc_W
			End Get
		End Property

		Public ReadOnly Property NumRpd_rpc() As WhereParameter 
			Get
				If _NumRpd_rpc_W Is Nothing Then
					_NumRpd_rpc_W = TearOff.NumRpd_rpc
				End If
				Return _NumRpd_rpc_W
			End Get
		End Property

		Public ReadOnly Property NumCd_rpc() As WhereParameter 
			Get
				If _NumCd_rpc_W Is Nothing Then
					_NumCd_rpc_W = TearOff.NumCd_rpc
				End If
				Return _NumCd_rpc_W
			End Get
		End Property

		Private _Num_rpc_W As WhereParameter = Nothing
		Private _NumRpd_rpc_W As WhereParameter = Nothing
		Private _NumCd_rpc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the query's where list, so the next column read
		''' registers a fresh condition.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_rpc_W = Nothing
			_NumRpd_rpc_W = Nothing
			_NumCd_rpc_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _tearOff As TearOffWhereParameter = Nothing
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "Where Clause"
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _entity As BusinessEntity
#End Region	

	End Class	

#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Works like WhereClause, but for aggregate parameters: the first read of a column registers
    ''' it with the query, and later reads return the cached instance.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_rpc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_rpc, Parameters.Num_rpc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumRpd_rpc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumRpd_rpc, Parameters.NumRpd_rpc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCd_rpc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCd_rpc, Parameters.NumCd_rpc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
#End Region	

		Public ReadOnly Property Num_rpc() As AggregateParameter 
			Get
				If _Num_rpc_W Is Nothing Then
					_Num_rpc_W = TearOff.Num_rpc
				End If
				Return _Num_rpc_W
			End Get
		End Property

		Public ReadOnly Property NumRpd_rpc() As AggregateParameter 
			Get
				If _NumRpd_rpc_W Is Nothing Then
					_NumRpd_rpc_W = TearOff.NumRpd_rpc
				End If
				Return _NumRpd_rpc_W
			End Get
		End Property

		Public ReadOnly Property NumCd_rpc() As AggregateParameter 
			Get
				If _NumCd_rpc_W Is Nothing Then
					_NumCd_rpc_W = TearOff.NumCd_rpc
				End If
				Return _NumCd_rpc_W
			End Get
		End Property

		Private _Num_rpc_W As AggregateParameter = Nothing
		Private _NumRpd_rpc_W As AggregateParameter = Nothing
		Private _NumCd_rpc_W As AggregateParameter = Nothing

		''' <summary>
		''' Dropping the caches along with the flush keeps the two in step; otherwise a cached
		''' parameter would no longer be part of the query.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_rpc_W = Nothing
		_NumRpd_rpc_W = Nothing
		_NumCd_rpc_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _tearOff As TearOffAggregateParameter = Nothing
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _entity As BusinessEntity
    End Class	

#End Region	

#Region "Fluent Interface"
    ''' <summary>
    ''' Wraps a JoinParameter so join conditions can be set by column. Conditions are kept in the
    ''' JoinParameter's JoinConditions dictionary, keyed by column text, so asking again for a
    ''' column returns the existing condition instead of adding a second one.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause
#Region "JoinParameter TearOff's"
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
      

		Public ReadOnly Property Num_rpc() As JoinCondition
			Get
				Dim where As JoinCondition
				' Reuses an existing condition for this column; otherwise creates an equality
				' condition tagged with this table's name and adds it to the join.
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_rpc) Then
					where = Me._clause.JoinConditions(ColumnNames.Num_rpc)
				Else
					where = New JoinCondition(ColumnNames.Num_rpc, Parameters.Num_rpc, "", WhereParameter.Operand.Equal, False, Nothing, "RecebidasPontuacaoCampanha")
                    Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumRpd_rpc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumRpd_rpc) Then
					where = Me._clause.JoinConditions(ColumnNames.NumRpd_rpc)
				Else
					where = New JoinCondition(ColumnNames.NumRpd_rpc, Parameters.NumRpd_rpc, "", WhereParameter.Operand.Equal, False, Nothing, "RecebidasPontuacaoCampanha")
                    Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCd_rpc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCd_rpc) Then
					where = Me._clause.JoinConditions(ColumnNames.NumCd_rpc)
				Else
					where = New JoinCondition(ColumnNames.NumCd_rpc, Parameters.NumCd_rpc, "", WhereParameter.Operand.Equal, False, Nothing, "RecebidasPontuacaoCampanha")
                    Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


            Private _clause As JoinParameter
        End Class
#End Region

#Region "Constructors"
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
#End Region

        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the cached conditions together, so later reads build new
        ''' conditions instead of returning orphaned ones.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_rpc_J = Nothing
            Me._NumRpd_rpc_J = Nothing
            Me._NumCd_rpc_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim where As JoinCondition
            Dim column As String
            If FromJoinClause Is Nothing Then
                column = ColumnParameter.Name.Replace("@", "")
            Else
                column = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(column) = True Then
                where = Me._joinparameter.JoinConditions(column)
            Else
                where = New JoinCondition(column, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(where)
            End If

            Return where

        End Function

#Region "Where Clause"
        ''' <summary>
        ''' Cached per JoinClause instance; because TearOff also looks up the dictionary, a new
        ''' wrapper over the same JoinParameter still gets the same condition.
        ''' </summary>
        Public ReadOnly Property Num_rpc() As JoinCondition
            Get
                If _Num_rpc_J Is Nothing Then
                    _Num_rpc_J = Me.TearOff.Num_rpc
                End If
                Return _Num_rpc_J
            End Get
        End Property

        Public ReadOnly Property NumRpd_rpc() As JoinCondition
            Get
                If _NumRpd_rpc_J Is Nothing Then
                    _NumRpd_rpc_J = Me.TearOff.NumRpd_rpc
                End If
                Return _NumRpd_rpc_J
            End Get
        End Property

        Public ReadOnly Property NumCd_rpc() As JoinCondition
            Get
                If _NumCd_rpc_J Is Nothing Then
                    _NumCd_rpc_J = Me.TearOff.NumCd_rpc
                End If
                Return _NumCd_rpc_J
            End Get
        End Property

        Private _Num_rpc_J As JoinCondition = Nothing
        Private _NumRpd_rpc_J As JoinCondition = Nothing
        Private _NumCd_rpc_J As JoinCondition = Nothing

#Region "JoinParameter TearOff's"
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter = Nothing
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get

        End Property
#End Region

#End Region

    End Class

#End Region

    ''' <summary>
    ''' Positions the cursor on a zero-based row. An Index at or beyond RowCount moves to the last
    ''' row. An Index of zero or less stays on the first row. For example, Index 2 rewinds and then
    ''' moves twice, landing on the third row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With RowCount 5 and Index 9, it rewinds and then moves four times, landing on row five.
        ' With no rows and Index 0 this branch runs, and the loop from 0 to -2 never executes.
        If (Index >= Me.RowCount) Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next

        ElseIf (Index <= 0) Then
            Me.Rewind()
            Return
        Else
            Me.Rewind()
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

#Region "Joins"
    ''' <summary>
    ''' Looks up joins by alias; each read wraps the stored JoinParameter in a new JoinClause, and
    ''' an unknown alias gives Nothing.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As _RecebidasPontuacaoCampanha.JoinClause
            Get
                If (MyBase.Contains(JoinedAlias) = True) Then
                    Return New _RecebidasPontuacaoCampanha.JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The proxy is created and handed to Query.SetJoins only once, so joins added through it are
    ''' the ones the query uses.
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

#End Region
End Class
