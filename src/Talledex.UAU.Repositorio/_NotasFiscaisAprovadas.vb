' Maps rows of the table or view named "NotasFiscaisAprovadas" onto an entity built on
' SqlClientEntity, with typed and string-valued properties for four columns keyed by the identity
' column Num_nfa. The Where, Aggregate and Joins clauses are created on first read and, as their
' column properties are read, register parameters or join conditions on the base Query object that
' later loads use. The insert, update and delete commands are built as ADO text commands from the
' same shared Parameters factory and QuerySource. The methods that take an info object first
' validate it, then call the base Insert, Alter or Delete, and keep the rows already loaded in
' step by locating the row by primary key.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

'BaseGen_ClassBegin
Public MustInherit Class _NotasFiscaisAprovadas
    Inherits SqlClientEntity

#Region " QuerySource "

        ''' <summary>
        ''' Every SQL text built below reads QuerySource, so it must be set here before any load or
        ''' command is built.
        ''' </summary>
        Public sub new ()
            Me.QuerySource = "NotasFiscaisAprovadas"
        End Sub
#End Region

#Region "AddNew Override"

        ''' <summary>
        ''' The AddNew overload taking an info object further down calls MyBase.AddNew directly and
        ''' does not pass through this override.
        ''' </summary>
        Public Overrides Sub AddNew()
            MyBase.AddNew()
        End Sub
#End Region

#Region "LoadAll"

        Public Function LoadAll() As Boolean

            Dim parameters As ListDictionary = Nothing


            ' The dictionary is Nothing because the text has no placeholders, and the result is
            ' whatever the base load reports.
            Return MyBase.LoadFromSql("SELECT * FROM "+ Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

        End Function
#End Region

#Region "LoadByPrimaryKey"

        Public Overridable Function LoadByPrimaryKey(Num_nfa As Integer) As Boolean

            ' The dictionary holds the single key value, e.g. {@Num_nfa: 42}, and is passed both
            ' to the declaration builder and to the load.
            Dim parameters As ListDictionary = New ListDictionary()
            Dim wherePrimaryKey As String = ""

            parameters.Add(_NotasFiscaisAprovadas.Parameters.Num_nfa, Num_nfa)

            Dim sqlDeclareParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
            ' wherePrimaryKey is still empty at this point, so the text ends in "WHERE ". The key
            ' condition is appended only in the final LoadFromSql call.
            Dim sqlCommand As String =sqlDeclareParameters & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey

            wherePrimaryKey = Me.GetWherePrimaryKey()

            ' For Num_nfa = 42 the final text is the declaration prefix, then "SELECT * FROM
            ' [NotasFiscaisAprovadas] WHERE ", then the text returned by GetWherePrimaryKey.
            Return MyBase.LoadFromSql(sqlCommand & wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)

        End Function
#End Region

        ''' <summary>
        ''' Creates one NotasFiscaisAprovadasColumnNames per entity on the first call and returns
        ''' that same instance afterwards. It gives COM callers the column names, because
        ''' ColumnNames is marked ComVisible(false).
        ''' </summary>
        Public Function ColumnNamesCOM() As NotasFiscaisAprovadasColumnNames
            if _NotasFiscaisAprovadasColumnNames is Nothing Then
					_NotasFiscaisAprovadasColumnNames = New NotasFiscaisAprovadasColumnNames()
            End If
            return _NotasFiscaisAprovadasColumnNames
        End Function
        Private _NotasFiscaisAprovadasColumnNames as NotasFiscaisAprovadasColumnNames

#Region "Properties"

        ''' <summary>
        ''' Each typed property resolves its column through GetField, passing the Field slot kept in
        ''' fields together with the column name, then reads or writes through the base typed
        ''' accessors.
        ''' </summary>
        Public Overridable Property [Num_nfa] As Integer
            Get
                Return GetInteger(GetField(fields.[Num_nfa], "Num_nfa"))
            End Get
            Set(Value as Integer)
                SetInteger(GetField(fields.[Num_nfa], "Num_nfa"), Value)
            End Set
        End Property
        Public Overridable Property [Empresa_nfa] As Short
            Get
                Return GetShort(GetField(fields.[Empresa_nfa], "Empresa_nfa"))
            End Get
            Set(Value as Short)
                SetShort(GetField(fields.[Empresa_nfa], "Empresa_nfa"), Value)
            End Set
        End Property
        Public Overridable Property [Data_nfa] As Date
            Get
                Return GetDateTime(GetField(fields.[Data_nfa], "Data_nfa"))
            End Get
            Set(Value as Date)
                SetDateTime(GetField(fields.[Data_nfa], "Data_nfa"), Value)
            End Set
        End Property
        Public Overridable Property [Quantidade_nfa] As Integer
            Get
                Return GetInteger(GetField(fields.[Quantidade_nfa], "Quantidade_nfa"))
            End Get
            Set(Value as Integer)
                SetInteger(GetField(fields.[Quantidade_nfa], "Quantidade_nfa"), Value)
            End Set
        End Property

 _
		Public Overridable Property s_Num_nfa() As String
			Get
				' In each s_ property the empty string and database null stand for each other in
				' both directions. Reading a null column yields "", and assigning "" calls
				' SetColumnNull instead of parsing.
				If IsColumnNull("Num_nfa") Then
					Return String.Empty
				Else 
					Return GetIntegerAsString(GetField(fields.[Num_nfa], "Num_nfa"))
				End If
			End Get
			Set( ByVal Value As String )
				If String.Empty = Value Then
					SetColumnNull("Num_nfa")
				Else
					' Non-empty text is parsed by SetIntegerAsString and then stored through the
					' typed Num_nfa setter, so any parse failure comes from that helper before
					' anything is written.
					Num_nfa = SetIntegerAsString( Value)
				End If
			End Set
		End Property
 _
		Public Overridable Property s_Empresa_nfa() As String
			Get
				If IsColumnNull("Empresa_nfa") Then
					Return String.Empty
				Else 
					Return GetShortAsString(GetField(fields.[Empresa_nfa], "Empresa_nfa"))
				End If
			End Get
			Set( ByVal Value As String )
				If String.Empty = Value Then
					SetColumnNull("Empresa_nfa")
				Else
					' The text is parsed as a Short, so values outside the Short range cannot
					' reach Empresa_nfa through this path.
					Empresa_nfa = SetShortAsString( Value)
				End If
			End Set
		End Property
 _
		Public Overridable Property s_Data_nfa() As String
			Get
				If IsColumnNull("Data_nfa") Then
					Return String.Empty
				Else 
					Return GetDateTimeAsString(GetField(fields.[Data_nfa], "Data_nfa"))
				End If
			End Get
			Set( ByVal Value As String )
				If String.Empty = Value Then
					SetColumnNull("Data_nfa")
				Else
					' Date text is parsed by SetDateTimeAsString, so the accepted formats are
					' whatever that helper accepts.
					Data_nfa = SetDateTimeAsString( Value)
				End If
			End Set
		End Property
 _
		Public Overridable Property s_Quantidade_nfa() As String
			Get
				If IsColumnNull("Quantidade_nfa") Then
					Return String.Empty
				Else 
					Return GetIntegerAsString(GetField(fields.[Quantidade_nfa], "Quantidade_nfa"))
				End If
			End Get
			Set( ByVal Value As String )
				If String.Empty = Value Then
					SetColumnNull("Quantidade_nfa")
				Else
					Quantidade_nfa = SetIntegerAsString( Value)
				End If
			End Set
		End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Every read of a TearOff column property creates a new WhereParameter and adds it to the
    ''' entity's Query under QuerySource. The outer properties cache the first one, so reading
    ''' Where.Num_nfa twice registers one parameter, while reading TearOff.Num_nfa twice registers
    ''' two.
    ''' </summary>
    <ComVisible(false)> 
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
		<ComVisible(false)> 
		Public Class TearOffWhereParameter

			''' <summary>
			''' The tear-off reaches the entity through the clause's private _entity field, which it
			''' can access because it is nested inside WhereClause.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property [Num_nfa]() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.[Num_nfa], Parameters.[Num_nfa])
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [Empresa_nfa]() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.[Empresa_nfa], Parameters.[Empresa_nfa])
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [Data_nfa]() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.[Data_nfa], Parameters.[Data_nfa])
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [Quantidade_nfa]() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.[Quantidade_nfa], Parameters.[Quantidade_nfa])
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class

		Public ReadOnly Property [Num_nfa]() As WhereParameter 
			Get
				' The first read registers the parameter with the query. Later reads return that
				' same object, so values set on it stay attached to the registered condition.
				If _Num_nfa_W Is Nothing Then
					_Num_nfa_W = TearOff.[Num_nfa]
				End If
				Return _Num_nfa_W
			End Get
		End Property

		Public ReadOnly Property [Empresa_nfa]() As WhereParameter 
			Get
				If _Empresa_nfa_W Is Nothing Then
					_Empresa_nfa_W = TearOff.[Empresa_nfa]
				End If
				Return _Empresa_nfa_W
			End Get
		End Property

		Public ReadOnly Property [Data_nfa]() As WhereParameter 
			Get
				If _Data_nfa_W Is Nothing Then
					_Data_nfa_W = TearOff.[Data_nfa]
				End If
				Return _Data_nfa_W
			End Get
		End Property

		Public ReadOnly Property [Quantidade_nfa]() As WhereParameter 
			Get
				If _Quantidade_nfa_W Is Nothing Then
					_Quantidade_nfa_W = TearOff.[Quantidade_nfa]
				End If
				Return _Quantidade_nfa_W
			End Get
		End Property

		Private _Num_nfa_W As WhereParameter = Nothing
		Private _Empresa_nfa_W As WhereParameter = Nothing
		Private _Data_nfa_W As WhereParameter = Nothing
		Private _Quantidade_nfa_W As WhereParameter = Nothing

		''' <summary>
		''' Both halves are needed. Clearing only the cache would leave the old conditions in the
		''' query, and flushing only would leave the properties returning parameters that are no
		''' longer registered. After a reset, the next read registers a fresh parameter.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_nfa_W = Nothing
		_Empresa_nfa_W = Nothing
		_Data_nfa_W = Nothing
		_Quantidade_nfa_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
    End Class 


    ''' <summary>
    ''' One WhereClause per entity, created on first use, so the caches inside it live as long as
    ''' the entity does.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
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
    ''' Same caching pattern as WhereClause, except that parameters are added through
    ''' AddAggregateParameter without a query source.
    ''' </summary>
    <ComVisible(false)> 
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
		<ComVisible(false)> 
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property [Num_nfa]() As AggregateParameter
			Get
				' Each read of a tear-off property adds another aggregate parameter, so callers
				' wanting a single entry per column should go through the cached outer properties.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Num_nfa], Parameters.[Num_nfa])
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [Empresa_nfa]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Empresa_nfa], Parameters.[Empresa_nfa])
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [Data_nfa]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Data_nfa], Parameters.[Data_nfa])
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [Quantidade_nfa]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Quantidade_nfa], Parameters.[Quantidade_nfa])
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class

		Public ReadOnly Property [Num_nfa]() As AggregateParameter 
			Get
				If _Num_nfa_W Is Nothing Then
					_Num_nfa_W = TearOff.[Num_nfa]
				End If
				Return _Num_nfa_W
			End Get
		End Property

		Public ReadOnly Property [Empresa_nfa]() As AggregateParameter 
			Get
				If _Empresa_nfa_W Is Nothing Then
					_Empresa_nfa_W = TearOff.[Empresa_nfa]
				End If
				Return _Empresa_nfa_W
			End Get
		End Property

		Public ReadOnly Property [Data_nfa]() As AggregateParameter 
			Get
				If _Data_nfa_W Is Nothing Then
					_Data_nfa_W = TearOff.[Data_nfa]
				End If
				Return _Data_nfa_W
			End Get
		End Property

		Public ReadOnly Property [Quantidade_nfa]() As AggregateParameter 
			Get
				If _Quantidade_nfa_W Is Nothing Then
					_Quantidade_nfa_W = TearOff.[Quantidade_nfa]
				End If
				Return _Quantidade_nfa_W
			End Get
		End Property

		Private _Num_nfa_W As AggregateParameter = Nothing
		Private _Empresa_nfa_W As AggregateParameter = Nothing
		Private _Data_nfa_W As AggregateParameter = Nothing
		Private _Quantidade_nfa_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregate parameters and flushes them from the query, so the next read
		''' of a column property registers a new one.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_nfa_W = Nothing
		_Empresa_nfa_W = Nothing
		_Data_nfa_W = Nothing
		_Quantidade_nfa_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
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

#Region "Fields Collection"

    ''' <summary>
    ''' Holds one Field slot per column. The slots are passed to GetField by the typed properties,
    ''' and the class is private so only this entity touches them.
    ''' </summary>
    Private Class MyFields
		
			Public Property [Num_nfa]() As Field
				Get
					Return _Num_nfa
				End Get
				Set( ByVal Value As Field )
					_Num_nfa = Value
				End Set
			End Property

			Public Property [Empresa_nfa]() As Field
				Get
					Return _Empresa_nfa
				End Get
				Set( ByVal Value As Field )
					_Empresa_nfa = Value
				End Set
			End Property

			Public Property [Data_nfa]() As Field
				Get
					Return _Data_nfa
				End Get
				Set( ByVal Value As Field )
					_Data_nfa = Value
				End Set
			End Property

			Public Property [Quantidade_nfa]() As Field
				Get
					Return _Quantidade_nfa
				End Get
				Set( ByVal Value As Field )
					_Quantidade_nfa = Value
				End Set
			End Property


		Private _Num_nfa As Field
		Private _Empresa_nfa As Field
		Private _Data_nfa As Field
		Private _Quantidade_nfa As Field
    End Class

    Private fields As New MyFields()

#End Region

#Region "Insert"

    ''' <summary>
    ''' CreateParameters appends Empresa_nfa, Data_nfa, Quantidade_nfa and then Num_nfa. The
    ''' placeholders below rely on that order, because ADO binds "?" by position.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New CommandClass()
        Dim sqlCampos As New StringBuilder()
        Dim sqlValores As New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        ' Num_nfa is skipped because it is the identity column and the database generates it. For
        ' the three remaining columns, sqlCampos becomes
        ' "[Empresa_nfa],[Data_nfa],[Quantidade_nfa]," and sqlValores becomes "?,?,?,".
        For Each p as Parameter in cmd.Parameters
            If p.Name <> _NotasFiscaisAprovadas.Parameters.Num_nfa.Name Then
                sqlCampos.Append("[")
                sqlCampos.Append(p.Name.Replace("@",""))
                sqlCampos.Append("],")
                sqlValores.Append("?,")
            End If
        Next
        Dim pIdentity As Parameter = new ParameterClass()
        ' Making the key parameter an output parameter lets the value produced by SCOPE_IDENTITY
        ' come back into the command's Num_nfa parameter.
        pIdentity  = cmd.Parameters(_NotasFiscaisAprovadas.Parameters.Num_nfa.Name)
        pIdentity.Direction = ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma from each list, which assumes at least
        ' one non-identity column. The fourth "?" in "SELECT ? = SCOPE_IDENTITY()" binds to
        ' Num_nfa because that parameter was appended last.
        cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
" SELECT {3} = SCOPE_IDENTITY() " & _
" ", 	Me.QuerySource, 		 		sqlCampos.ToString(0, sqlCampos.Length - 1), _
		   sqlValores.ToString(0, sqlValores.Length - 1), _
		   "?")	
	

        Return cmd

    End Function

#End Region

#Region "Update"

    ''' <summary>
    ''' The update text comes from GetSQLUpdate over the same four parameters in the same order as
    ''' the insert.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

#End Region

#Region "Delete"

    Protected Overrides Function GetDeleteCommand() As Command

        Dim sqlWhere As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the key parameter is appended, so the declaration prefix and the WHERE condition
        ' cover Num_nfa alone.
        cmd.Parameters.Append(Parameters.[Num_nfa])
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' The DELETE text is appended after the declaration prefix, so the declarations run first
		' in the same batch.
		cmd.CommandText &="DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd

    End Function

#End Region

#Region "Parameters Constructor"
 'BaseGen_ParametersBegin
'''	<exclude/>
<ComVisible(false)> 
Public class Parameters 

		''' <summary>
		''' Each read calls the factory again rather than returning a stored object, so every
		''' command and every clause gets its own Parameter instance.
		''' </summary>
		Public Shared ReadOnly Property [Num_nfa]() As Parameter
			Get
				' The names carry the "@" prefix. The insert builder strips it to produce the
				' bracketed column names, and the join code strips it to build its condition keys.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_nfa", SqlDbType.Int,0)
			End Get
		End Property

		Public Shared ReadOnly Property [Empresa_nfa]() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_nfa", SqlDbType.SmallInt,0)
			End Get
		End Property

		Public Shared ReadOnly Property [Data_nfa]() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Data_nfa", SqlDbType.DateTime,0)
			End Get
		End Property

		Public Shared ReadOnly Property [Quantidade_nfa]() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Quantidade_nfa", SqlDbType.Int,0)
			End Get
		End Property

End Class
'BaseGen_ParametersEnd
#End Region

#Region "AddParameters"

    ''' <summary>
    ''' The append order is relied on by GetInsertCommand, which binds its "?" placeholders by
    ''' position with Num_nfa last. Reordering these lines would misbind the insert.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.[Empresa_nfa])
        cmd.Parameters.Append(Parameters.[Data_nfa])
        cmd.Parameters.Append(Parameters.[Quantidade_nfa])
        cmd.Parameters.Append(Parameters.[Num_nfa])

    End Sub

#End Region

#Region "Primary Key"

    ''' <summary>
    ''' Num_nfa is both the only primary-key field and the identity field, so key lookups, deletes
    ''' and the insert's SCOPE_IDENTITY output all use the same column.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        return New String(){ColumnNames.[Num_nfa]}
    End Function

    Protected Overrides Function GetIdentityField() As string
        return ColumnNames.[Num_nfa]
    End Function

#End Region

#Region "Navegação"
            ''' <summary>
            ''' Positions the cursor by stepping forward from the first row. An index of zero or
            ''' less lands on the first row. An index of RowCount or more moves RowCount - 1
            ''' times, which reaches the last row. For example, with 3 rows, Item(1) moves once
            ''' and stops on the second row.
            ''' </summary>
            Public Sub Item(Index As Integer)
                If Index >= RowCount Then
                    Rewind()
                    For i As Integer = 0 To RowCount - 2
                        MoveNext()
                    Next i
                ElseIf Index <= 0 Then
                    Rewind()
                Else
                    Rewind()
                    For i As Integer = 0 To Index - 1
                        MoveNext()
                    Next i
                End If
            End Sub
#End Region

#Region "JoinQuery"

    ''' <summary>
    ''' The proxy is created once and handed to Query.SetJoins at that moment, so joins added to it
    ''' later are seen by the query without being registered again.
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

    Private _joins As JoinsProxy = Nothing

#Region "JoinClause"

    <ComVisible(false)> 
    Public Class JoinClause
        Private _joinparameter As JoinParameter

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off is built around the JoinParameter rather than around this
					' clause, so conditions are stored on the JoinParameter and outlive this
					' wrapper.
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the stored conditions and the cached properties together. The next read of a
		''' column property then recreates its condition instead of returning one that was removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_nfa_J = Nothing
			Me._Empresa_nfa_J = Nothing
			Me._Data_nfa_J = Nothing
			Me._Quantidade_nfa_J = Nothing
		End Sub

		Public Function AddJoinCondition(FromJoinClause as JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
			Dim _Joinparameter_ApelidoStr as String
			If( FromJoinClause Is Nothing)Then
				_Joinparameter_ApelidoStr = ColumnParameter.Name.Replace("@","")
			Else
				_Joinparameter_ApelidoStr = "[" & FromJoinClause._joinparameter.JoinedAlias &"]" & ".[" & ColumnParameter.Name.Replace("@","") & "]"
			End If
			Dim joi As JoinCondition
			' An existing key returns the stored condition unchanged, so a different Operand
			' passed on a repeat call is ignored.
			If(Me._joinparameter.JoinConditions.ContainsKey(_Joinparameter_ApelidoStr))Then
				joi = Me._joinparameter.JoinConditions(_Joinparameter_ApelidoStr)
			Else
				joi = new JoinCondition(_Joinparameter_ApelidoStr, ColumnParameter, "", Operand)
				Me._joinparameter.AddJoinCondition(joi)
			End If
			Return joi
		End Function

 _
		Public ReadOnly Property [Num_nfa]() As JoinCondition
			Get
				' The cache avoids the dictionary lookup. The tear-off itself already returns the
				' stored condition for an existing key, so a second condition is not created
				' either way.
				If _Num_nfa_J is Nothing Then
					_Num_nfa_J = TearOff.[Num_nfa]
				End If

				Return _Num_nfa_J
			End Get
		End Property 
 _
		Public ReadOnly Property [Empresa_nfa]() As JoinCondition
			Get
				If _Empresa_nfa_J is Nothing Then
					_Empresa_nfa_J = TearOff.[Empresa_nfa]
				End If

				Return _Empresa_nfa_J
			End Get
		End Property 
 _
		Public ReadOnly Property [Data_nfa]() As JoinCondition
			Get
				If _Data_nfa_J is Nothing Then
					_Data_nfa_J = TearOff.[Data_nfa]
				End If

				Return _Data_nfa_J
			End Get
		End Property 
 _
		Public ReadOnly Property [Quantidade_nfa]() As JoinCondition
			Get
				If _Quantidade_nfa_J is Nothing Then
					_Quantidade_nfa_J = TearOff.[Quantidade_nfa]
				End If

				Return _Quantidade_nfa_J
			End Get
		End Property 

		Private _Num_nfa_J As JoinCondition = Nothing
		Private _Empresa_nfa_J As JoinCondition = Nothing
		Private _Data_nfa_J As JoinCondition = Nothing
		Private _Quantidade_nfa_J As JoinCondition = Nothing

  		<ComVisible(false)> 
		Public Class TearOffJoinParameter


			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property [Num_nfa]() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				' The key is the bare column name, which is the same key AddJoinCondition builds
				' when FromJoinClause is Nothing, so both paths share one entry per column.
				If(Me._clause.JoinConditions.ContainsKey("Num_nfa"))Then
					where = Me._clause.JoinConditions("Num_nfa")
				Else
					' New conditions use Equal and name "NotasFiscaisAprovadas" as their table, in
					' contrast to AddJoinCondition, which uses the four-argument constructor.
					where = New JoinCondition("Num_nfa", _NotasFiscaisAprovadas.Parameters.[Num_nfa], "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisAprovadas")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property
		Public ReadOnly Property [Empresa_nfa]() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If(Me._clause.JoinConditions.ContainsKey("Empresa_nfa"))Then
					where = Me._clause.JoinConditions("Empresa_nfa")
				Else
					where = New JoinCondition("Empresa_nfa", _NotasFiscaisAprovadas.Parameters.[Empresa_nfa], "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisAprovadas")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property
		Public ReadOnly Property [Data_nfa]() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If(Me._clause.JoinConditions.ContainsKey("Data_nfa"))Then
					where = Me._clause.JoinConditions("Data_nfa")
				Else
					where = New JoinCondition("Data_nfa", _NotasFiscaisAprovadas.Parameters.[Data_nfa], "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisAprovadas")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property
		Public ReadOnly Property [Quantidade_nfa]() As JoinCondition
			Get
				Dim where As JoinCondition = Nothing
				If(Me._clause.JoinConditions.ContainsKey("Quantidade_nfa"))Then
					where = Me._clause.JoinConditions("Quantidade_nfa")
				Else
					where = New JoinCondition("Quantidade_nfa", _NotasFiscaisAprovadas.Parameters.[Quantidade_nfa], "", WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisAprovadas")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

			Private _clause as JoinParameter
		End Class
	End Class ' end of JoinClause

    <ComVisible(false)> 
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Each read wraps the stored JoinParameter in a new JoinClause, so the cached _J fields do
        ''' not carry over between reads, although the conditions themselves stay on the
        ''' JoinParameter. An unknown alias yields Nothing.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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

#End Region

    ''' <summary>
    ''' The Catch block only rethrows, so any validation exception reaches the caller with its
    ''' original stack.
    ''' </summary>
    Private Sub ValidaDados(ByVal objNotasFiscaisAprovadasInfo As NotasFiscaisAprovadasInfo)
        Try
            ValidaDadosNotNull(objNotasFiscaisAprovadasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_nfa As Integer)
    End Sub

    ''' <summary>
    ''' Names of invalid columns collect in strLista, each followed by a comma. Any entry makes the
    ''' method throw ExceptionValoresInvalidos with the list, e.g. "Data_nfa,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objNotasFiscaisAprovadasInfo As NotasFiscaisAprovadasInfo)
        Dim strLista As String = ""

        Try
			
				
			
			' A Data_nfa equal to the date parsed from this literal counts as missing, and it is
			' the only column this method checks.
			If objNotasFiscaisAprovadasInfo.Data_nfa = CDate("#12:00:00 AM#") then	strLista += "Data_nfa,"

										
			If strLista <> "" Then
                Throw (New ExceptionValoresInvalidos("", strLista))
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <exclude/>
	Public Overloads Sub AddNew(ByVal objNotasFiscaisAprovadasInfo As NotasFiscaisAprovadasInfo)
		' With rows loaded, FindByPrimaryKey positions the view on the matching Num_nfa. A new row
		' is added only when no row is found (EOF); otherwise the values below overwrite the row
		' that was found.
		Try
            ValidaDados(objNotasFiscaisAprovadasInfo)
			
			If RowCount <> 0 Then
				FindByPrimaryKey(objNotasFiscaisAprovadasInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				' With nothing loaded there is nothing to match against, so a new row is always
				' added.
				MyBase.AddNew()
			End If
				
				' Num_nfa is not copied because it is the identity column. New rows get their key
				' from the insert command.
				Empresa_nfa = objNotasFiscaisAprovadasInfo.Empresa_nfa
				Data_nfa = objNotasFiscaisAprovadasInfo.Data_nfa
				Quantidade_nfa = objNotasFiscaisAprovadasInfo.Quantidade_nfa

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function Insert(ByVal objNotasFiscaisAprovadasInfo As NotasFiscaisAprovadasInfo) As Integer

		Try
            ValidaDados(objNotasFiscaisAprovadasInfo)

            MyBase.Insert(objNotasFiscaisAprovadasInfo)
            ' Returns whatever Num_nfa the info object holds once MyBase.Insert has run.
            Return objNotasFiscaisAprovadasInfo.Num_nfa
		Catch ex As Exception
			Throw
		End Try
	End Function

	Public Sub Alter(ByVal objNotasFiscaisAprovadasInfo As NotasFiscaisAprovadasInfo)
		Try
            ValidaDados(objNotasFiscaisAprovadasInfo)

            MyBase.Alter(objNotasFiscaisAprovadasInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	
    ''' <summary>
    ''' Builds an info object carrying only the key and passes it to the info overload, so both
    ''' delete paths share the same steps.
    ''' </summary>
    Public Sub Delete(ByVal Num_nfa As Integer)
        Try
            ValidaDELETE(Num_nfa)

            Dim objNotasFiscaisAprovadasInfo As New NotasFiscaisAprovadasInfo()

            objNotasFiscaisAprovadasInfo.Num_nfa = Num_nfa

            Me.Delete(objNotasFiscaisAprovadasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objNotasFiscaisAprovadasInfo As NotasFiscaisAprovadasInfo)

        Dim objCarregarRecordSet As New NotasFiscaisAprovadas()

        Try
            ValidaDELETE(objNotasFiscaisAprovadasInfo.Num_nfa)
			
			' The database delete comes first. The local rows are adjusted only afterwards, and
			' only if the base call did not throw.
			MyBase.Delete(objNotasFiscaisAprovadasInfo)
			
			If RowCount <> 0 Then
				
				' Position and filter are saved because FindByPrimaryKey moves the view.
				' RestaurarPosicaoFiltro puts both back afterwards.
				Me.ArmazenarPosicaoEFiltro()
			
                Dim objNotasFiscaisAprovadasFind As New NotasFiscaisAprovadasInfo
				objNotasFiscaisAprovadasFind.Num_nfa = objNotasFiscaisAprovadasInfo.Num_nfa
				FindByPrimaryKey(objNotasFiscaisAprovadasFind)
				
				If Not Me.DefaultView.EOF Then
					' The matching local row is removed, and AcceptChanges commits that removal in
					' memory, so the row already deleted in the database does not remain as a
					' pending change.
					Me.DefaultView.[Delete]()
					Me.AcceptChanges()
				End If
				
				Me.RestaurarPosicaoFiltro()
				
			End If
				
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As NotasFiscaisAprovadasInfo

        Dim objNotasFiscaisAprovadasInfo As New NotasFiscaisAprovadasInfo()
        ' Values are copied only when the view is at neither BOF nor EOF. With no current row
        ' the result is therefore an info object holding default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			
				' Values are read through the typed properties of the current row.
				objNotasFiscaisAprovadasInfo.Num_nfa = Num_nfa
				objNotasFiscaisAprovadasInfo.Empresa_nfa = Empresa_nfa
				objNotasFiscaisAprovadasInfo.Data_nfa = Data_nfa
				objNotasFiscaisAprovadasInfo.Quantidade_nfa = Quantidade_nfa
        End If

        Return objNotasFiscaisAprovadasInfo

    End Function

' --------------------------------------------------------------------------------
'<summary>
'	This class is the Column Name Collection for the Entity
'</summary>
' --------------------------------------------------------------------------------
'''	<exclude/>
<ComVisible(false)> 
Public class ColumnNames

        ''' <summary>
        ''' These constants supply the column names used by the Where and Aggregate parameters and
        ''' by the primary-key and identity lookups.
        ''' </summary>
        Public Const [Num_nfa] As String = "Num_nfa"
        Public Const [Empresa_nfa] As String = "Empresa_nfa"
        Public Const [Data_nfa] As String = "Data_nfa"
        Public Const [Quantidade_nfa] As String = "Quantidade_nfa"

End Class

''' <summary>
''' Exposes the same names as ColumnNames through read-only properties, because the constants class
''' is hidden from COM.
''' </summary>
<ComClass()> 
Public Class NotasFiscaisAprovadasColumnNames
	
        Public ReadOnly Property [Num_nfa]() As String
			Get 
				Return "Num_nfa"
			End Get
		End Property

        Public ReadOnly Property [Empresa_nfa]() As String
			Get 
				Return "Empresa_nfa"
			End Get
		End Property

        Public ReadOnly Property [Data_nfa]() As String
			Get 
				Return "Data_nfa"
			End Get
		End Property

        Public ReadOnly Property [Quantidade_nfa]() As String
			Get 
				Return "Quantidade_nfa"
			End Get
		End Property

End Class
End Class 'end of class _NotasFiscaisAprovadas
'BaseGen_ClassEnd
'BaseGen_NamespaceEnd
