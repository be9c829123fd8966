' Maps rows of the HierarquiaEstrutura table onto an entity built on SqlClientEntity, which
' supplies the cursor, loading and saving. Each row has typed and string properties and a
' two-column key of CodCargo_hqe plus CodHrq_hqe. Loads run SQL built from QuerySource, with a
' parameter declaration prefix in front. Insert, Alter and Delete check a HierarquiaEstruturaInfo,
' pass it to the base, and the base asks this class for commands built from the Parameters
' factory. The nested Where, Aggregate and Joins classes add conditions to the base Query, caching
' one per column until reset. AddNew and Delete first find the loaded row by key so the rows in
' memory stay in step.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports UAUADODB

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Public MustInherit Class _HierarquiaEstrutura
	Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource is the table name put into every SELECT, INSERT and DELETE text below, so it
    ''' must be set before any load or command is built.
    ''' </summary>
    Public Sub New() 
        Me.QuerySource = "HierarquiaEstrutura"
    End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' No parameters and no WHERE are passed, so every row of the table is loaded into this entity.
	''' </summary>
	Public Function LoadAll() As Boolean

    	Dim parametros As ListDictionary = Nothing

    	Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros)

	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal CodCargo_hqe As String, ByVal CodHrq_hqe As Integer) As Boolean

		' The dictionary holds both key values in key order, and CriaDeclaracaoParametros turns it
		' into the declaration text placed in front of the SELECT.
		Dim parametros As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""

		parametros.Add(_HierarquiaEstrutura.Parameters.CodCargo_hqe, CodCargo_hqe)
		parametros.Add(_HierarquiaEstrutura.Parameters.CodHrq_hqe, CodHrq_hqe)

		Dim sqlBuilder As String
		sqlBuilder = UAUADODBUtil.CriaDeclaracaoParametros(parametros) 

    	' The WHERE keyword is written here while wherePrimaryKey is still empty; the key
    	' condition from GetWherePrimaryKey is added only in the LoadFromSql call below.
    	sqlBuilder += "SELECT * FROM [" + Me.QuerySource + "]" + " WHERE " + wherePrimaryKey	

		wherePrimaryKey = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sqlBuilder + wherePrimaryKey, parametros)

	End Function

#Region "Retorna os nomes de colunas"
	''' <summary>
	''' The Static local keeps one HierarquiaEstruturaColumnNames per entity instance, created on
	''' the first call and returned on every later call.
	''' </summary>
	Public Function ColumnNamesCOM() As HierarquiaEstruturaColumnNames
		Static ur As HierarquiaEstruturaColumnNames
		If ur Is Nothing Then
			ur = New HierarquiaEstruturaColumnNames()
		End If
		Return ur
	End Function
#End Region

#Region "Propriedades com acesso normal"
	Public Overridable Property CodCargo_hqe As String
		Get
			Return MyBase.GetString(ColumnNames.CodCargo_hqe)
		End Get
		Set
			Me.SetString(ColumnNames.CodCargo_hqe, value)

		End Set
	End Property

	Public Overridable Property CodHrq_hqe As Integer
		Get
			Return MyBase.GetInteger(ColumnNames.CodHrq_hqe)
		End Get
		Set
			Me.SetInteger(ColumnNames.CodHrq_hqe, value)

		End Set
	End Property

	Public Overridable Property NumNivel_hqe As Integer
		Get
			Return MyBase.GetInteger(ColumnNames.NumNivel_hqe)
		End Get
		Set
			Me.SetInteger(ColumnNames.NumNivel_hqe, value)

		End Set
	End Property

	Public Overridable Property PodeAlterar_hqe As Byte
		Get
			Return MyBase.GetByte(ColumnNames.PodeAlterar_hqe)
		End Get
		Set
			Me.SetByte(ColumnNames.PodeAlterar_hqe, value)

		End Set
	End Property

#End Region

#Region "Propriedades como String"
	''' <summary>
	''' A null column reads as an empty string, and assigning an empty string stores null, so null
	''' and empty are the same value through this property.
	''' </summary>
	Public Overridable Property s_CodCargo_hqe As String
		Get
			If Me.IsColumnNull(ColumnNames.CodCargo_hqe) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(ColumnNames.CodCargo_hqe)
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodCargo_hqe)
			Else
				Me.CodCargo_hqe = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Non-empty text goes through SetIntegerAsString and then the typed CodHrq_hqe setter, so any
	''' conversion failure comes from that base call.
	''' </summary>
	Public Overridable Property s_CodHrq_hqe As String
		Get
			If Me.IsColumnNull(ColumnNames.CodHrq_hqe) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(ColumnNames.CodHrq_hqe)
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodHrq_hqe)
			Else
				Me.CodHrq_hqe = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumNivel_hqe As String
		Get
			If Me.IsColumnNull(ColumnNames.NumNivel_hqe) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(ColumnNames.NumNivel_hqe)
			End If
		End Get
		Set
			' Assigning an empty string sets the column to null instead of storing zero.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumNivel_hqe)
			Else
				Me.NumNivel_hqe = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PodeAlterar_hqe As String
		Get
			If Me.IsColumnNull(ColumnNames.PodeAlterar_hqe) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(ColumnNames.PodeAlterar_hqe)
			End If
		End Get
		Set
			' PodeAlterar_hqe is stored as a Byte and sent as TinyInt, so text set here must
			' convert to a value from 0 to 255.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.PodeAlterar_hqe)
			Else
				Me.PodeAlterar_hqe = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property


#End Region	

#Region "Where Clause"
	<ComVisible(False)>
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

		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Each read builds a new Equal condition and adds it to the Query at once, so reading
			''' this property twice adds two conditions.
			''' </summary>
			Public ReadOnly Property CodCargo_hqe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCargo_hqe, Parameters.CodCargo_hqe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodHrq_hqe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodHrq_hqe, Parameters.CodHrq_hqe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNivel_hqe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNivel_hqe, Parameters.NumNivel_hqe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PodeAlterar_hqe() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PodeAlterar_hqe, Parameters.PodeAlterar_hqe, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		
		Public ReadOnly Property CodCargo_hqe() As WhereParameter 
			Get
				If _CodCargo_hqe_W Is Nothing Then
					' The first read goes through TearOff, which registers the condition. Later
					' reads return the cached object and add nothing more to the Query.
					_CodCargo_hqe_W = TearOff.CodCargo_hqe
				End If
				Return _CodCargo_hqe_W
			End Get
		End Property

		Public ReadOnly Property CodHrq_hqe() As WhereParameter 
			Get
				If _CodHrq_hqe_W Is Nothing Then
					_CodHrq_hqe_W = TearOff.CodHrq_hqe
				End If
				Return _CodHrq_hqe_W
			End Get
		End Property

		Public ReadOnly Property NumNivel_hqe() As WhereParameter 
			Get
				If _NumNivel_hqe_W Is Nothing Then
					_NumNivel_hqe_W = TearOff.NumNivel_hqe
				End If
				Return _NumNivel_hqe_W
			End Get
		End Property

		Public ReadOnly Property PodeAlterar_hqe() As WhereParameter 
			Get
				If _PodeAlterar_hqe_W Is Nothing Then
					_PodeAlterar_hqe_W = TearOff.PodeAlterar_hqe
				End If
				Return _PodeAlterar_hqe_W
			End Get
		End Property

		Private _CodCargo_hqe_W As WhereParameter = Nothing
		Private _CodHrq_hqe_W As WhereParameter = Nothing
		Private _NumNivel_hqe_W As WhereParameter = Nothing
		Private _PodeAlterar_hqe_W As WhereParameter = Nothing

		''' <summary>
		''' The cached fields and the Query's where parameters are cleared together. Clearing only
		''' the cache would leave old conditions in the Query, and clearing only the Query would
		''' stop the cached properties from adding them again.
		''' </summary>
		Public Sub WhereClauseReset()

		_CodCargo_hqe_W = Nothing
		_CodHrq_hqe_W = Nothing
		_NumNivel_hqe_W = Nothing
		_PodeAlterar_hqe_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause is created per entity on first access and reused, so conditions built
    ''' through it add up until WhereClauseReset.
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

		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property CodCargo_hqe() As AggregateParameter
				Get
					' Every read builds a new aggregate entry and adds it to the Query. The cached
					' properties below read this once per column.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCargo_hqe, Parameters.CodCargo_hqe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodHrq_hqe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodHrq_hqe, Parameters.CodHrq_hqe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNivel_hqe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNivel_hqe, Parameters.NumNivel_hqe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PodeAlterar_hqe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PodeAlterar_hqe, Parameters.PodeAlterar_hqe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		
		Public ReadOnly Property CodCargo_hqe() As AggregateParameter 
			Get
				If _CodCargo_hqe_W Is Nothing Then
					_CodCargo_hqe_W = TearOff.CodCargo_hqe
				End If
				Return _CodCargo_hqe_W
			End Get
		End Property

		Public ReadOnly Property CodHrq_hqe() As AggregateParameter 
			Get
				If _CodHrq_hqe_W Is Nothing Then
					_CodHrq_hqe_W = TearOff.CodHrq_hqe
				End If
				Return _CodHrq_hqe_W
			End Get
		End Property

		Public ReadOnly Property NumNivel_hqe() As AggregateParameter 
			Get
				If _NumNivel_hqe_W Is Nothing Then
					_NumNivel_hqe_W = TearOff.NumNivel_hqe
				End If
				Return _NumNivel_hqe_W
			End Get
		End Property

		Public ReadOnly Property PodeAlterar_hqe() As AggregateParameter 
			Get
				If _PodeAlterar_hqe_W Is Nothing Then
					_PodeAlterar_hqe_W = TearOff.PodeAlterar_hqe
				End If
				Return _PodeAlterar_hqe_W
			End Get
		End Property

		Private _CodCargo_hqe_W As AggregateParameter = Nothing
		Private _CodHrq_hqe_W As AggregateParameter = Nothing
		Private _NumNivel_hqe_W As AggregateParameter = Nothing
		Private _PodeAlterar_hqe_W As AggregateParameter = Nothing

		Public Sub AggregateClauseReset()

		_CodCargo_hqe_W = Nothing
		_CodHrq_hqe_W = Nothing
		_NumNivel_hqe_W = Nothing
		_PodeAlterar_hqe_W = Nothing
			' The Query's aggregate list is flushed along with the cache, so the next cached read
			' registers a fresh entry.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class	

    ''' <summary>
    ''' One AggregateClause is created per entity on first access and reused.
    ''' </summary>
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

	''' <summary>
	''' Column names come from the parameter names with "@" removed, with one "?" placeholder per
	''' parameter. For the four parameters that gives
	''' "[CodCargo_hqe],[CodHrq_hqe],[NumNivel_hqe],[PodeAlterar_hqe]" and "?,?,?,?". The trailing
	''' comma of each builder is cut with ToString(0, Length - 1).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

    	Dim cmd As UAUADODB.Command = new UAUADODB.Command
		Dim strNomes As System.Text.StringBuilder = new System.Text.StringBuilder()
		Dim strValues As System.Text.StringBuilder = new System.Text.StringBuilder()

    	cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
    	CreateParameters(cmd)

    	' Names and placeholders are built in the same loop, so the column list and the "?"
    	' positions keep the order set by CreateParameters.
    	For Each parameter As UAUADODB.Parameter In cmd.Parameters
    		strNomes.Append("[")
    		strNomes.Append(parameter.Name.Replace("@",""))
    		strNomes.Append("],")

    		strValues.Append("?,")
    	Next

    	cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strNomes.ToString(0, strNomes.Length - 1), strValues.ToString(0, strValues.Length - 1))
    	Return cmd

	End Function

    ''' <summary>
    ''' Uses the same four parameters as insert, and the base GetSQLUpdate writes the SQL from that
    ''' collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = new UAUADODB.Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

    End Function

    ''' <summary>
    ''' Only the two key parameters are appended, in key order, before the declaration text and the
    ''' DELETE with the base key condition are built.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = new UAUADODB.Command
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.CodCargo_hqe)
        cmd.Parameters.Append(Parameters.CodHrq_hqe)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' This order is shared by insert and update. Changing it changes which column each positional
    ''' "?" in the insert text stands for.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        
		cmd.Parameters.Append(Parameters.CodCargo_hqe)
		cmd.Parameters.Append(Parameters.CodHrq_hqe)
		cmd.Parameters.Append(Parameters.NumNivel_hqe)
		cmd.Parameters.Append(Parameters.PodeAlterar_hqe)
	
    End Sub

	''' <summary>
	''' These names match the ColumnNames constants and the Parameters names without "@".
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"CodCargo_hqe", "CodHrq_hqe"}
	End Function

#Region "Generate Multi Key"
    ''' <summary>
    ''' Moves the cursor to the zero-based row Index, for example Index 2 rewinds and then calls
    ''' MoveNext twice to reach the third row. Index 0 or below stays on the rewound row. Index at
    ''' or above RowCount calls MoveNext RowCount - 1 times instead of Index times, so Index 10
    ''' with 3 rows moves 2 times.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

         ' With RowCount 0, Index 0 already meets this test. The loop then runs from 0 to -2, does
         ' nothing, and the cursor is left rewound.
         If Index >= MyBase.RowCount Then
            Me.Rewind()
            for i as Integer = 0 To MyBase.RowCount - 2
                Me.MoveNext()
            Next
            Return
         Else            
            If Index <= 0 Then
                Me.Rewind()
                Return
            Else
                Me.Rewind()
                for i as Integer = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If

    End Sub
#End Region

#Region "Join With Other Tables"	
	''' <summary>
	''' The proxy is created and passed to Query.SetJoins only on first access. Later reads return
	''' the same registered object, so joins added through it reach the query.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If me._joins Is Nothing Then
				me._joins = new JoinsProxy()
				MyBase.Query.SetJoins(me._joins)
			End If
			Return me._joins
		End Get
	End Property


    Private _joins As JoinsProxy = Nothing

	<ComVisible(False)>
    Public class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If me._tearOff Is Nothing Then
                    me._tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return Me._tearOff
            End Get
        End Property

		<ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
                   
            Public ReadOnly Property CodCargo_hqe() As JoinCondition
                Get
                    Dim joincond As JoinCondition
					' An existing condition for the column is reused. Otherwise a new Equal
					' condition tied to HierarquiaEstrutura is created and registered, so repeated
					' reads do not stack duplicates.
					If Me._clause.JoinConditions.ContainsKey(HierarquiaEstrutura.ColumnNames.CodCargo_hqe) Then
						joincond = Me._clause.JoinConditions.Item(HierarquiaEstrutura.ColumnNames.CodCargo_hqe)
					Else
						joincond = new JoinCondition(ColumnNames.CodCargo_hqe, Parameters.CodCargo_hqe, "", WhereParameter.Operand.Equal, False, nothing, "HierarquiaEstrutura")
						Me._clause.AddJoinCondition(joincond)
					End If

					Return joincond
                End Get
            End Property

            Public ReadOnly Property CodHrq_hqe() As JoinCondition
                Get
                    Dim joincond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(HierarquiaEstrutura.ColumnNames.CodHrq_hqe) Then
						joincond = Me._clause.JoinConditions.Item(HierarquiaEstrutura.ColumnNames.CodHrq_hqe)
					Else
						joincond = new JoinCondition(ColumnNames.CodHrq_hqe, Parameters.CodHrq_hqe, "", WhereParameter.Operand.Equal, False, nothing, "HierarquiaEstrutura")
						Me._clause.AddJoinCondition(joincond)
					End If

					Return joincond
                End Get
            End Property

            Public ReadOnly Property NumNivel_hqe() As JoinCondition
                Get
                    Dim joincond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(HierarquiaEstrutura.ColumnNames.NumNivel_hqe) Then
						joincond = Me._clause.JoinConditions.Item(HierarquiaEstrutura.ColumnNames.NumNivel_hqe)
					Else
						joincond = new JoinCondition(ColumnNames.NumNivel_hqe, Parameters.NumNivel_hqe, "", WhereParameter.Operand.Equal, False, nothing, "HierarquiaEstrutura")
						Me._clause.AddJoinCondition(joincond)
					End If

					Return joincond
                End Get
            End Property

            Public ReadOnly Property PodeAlterar_hqe() As JoinCondition
                Get
                    Dim joincond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(HierarquiaEstrutura.ColumnNames.PodeAlterar_hqe) Then
						joincond = Me._clause.JoinConditions.Item(HierarquiaEstrutura.ColumnNames.PodeAlterar_hqe)
					Else
						joincond = new JoinCondition(ColumnNames.PodeAlterar_hqe, Parameters.PodeAlterar_hqe, "", WhereParameter.Operand.Equal, False, nothing, "HierarquiaEstrutura")
						Me._clause.AddJoinCondition(joincond)
					End If

					Return joincond
                End Get
            End Property


            Private _clause as JoinParameter
        End Class
		
		Public ReadOnly Property CodCargo_hqe() As JoinCondition 
			Get					
				If me._CodCargo_hqe_J Is Nothing Then
					me._CodCargo_hqe_J = me.TearOff.CodCargo_hqe
				End If
				Return me._CodCargo_hqe_J
			End Get
		End Property

		Public ReadOnly Property CodHrq_hqe() As JoinCondition 
			Get					
				If me._CodHrq_hqe_J Is Nothing Then
					me._CodHrq_hqe_J = me.TearOff.CodHrq_hqe
				End If
				Return me._CodHrq_hqe_J
			End Get
		End Property

		Public ReadOnly Property NumNivel_hqe() As JoinCondition 
			Get					
				If me._NumNivel_hqe_J Is Nothing Then
					me._NumNivel_hqe_J = me.TearOff.NumNivel_hqe
				End If
				Return me._NumNivel_hqe_J
			End Get
		End Property

		Public ReadOnly Property PodeAlterar_hqe() As JoinCondition 
			Get					
				If me._PodeAlterar_hqe_J Is Nothing Then
					me._PodeAlterar_hqe_J = me.TearOff.PodeAlterar_hqe
				End If
				Return me._PodeAlterar_hqe_J
			End Get
		End Property

		Private _CodCargo_hqe_J As JoinCondition = Nothing
		Private _CodHrq_hqe_J As JoinCondition = Nothing
		Private _NumNivel_hqe_J As JoinCondition = Nothing
		Private _PodeAlterar_hqe_J As JoinCondition = Nothing
		
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Protected, so it is only reachable from derived classes. It empties the stored
		''' conditions and the cached fields together, so the cache points at nothing that was
		''' removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._CodCargo_hqe_J = Nothing
			Me._CodHrq_hqe_J = Nothing
			Me._NumNivel_hqe_J = Nothing
			Me._PodeAlterar_hqe_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter , Optional ByVal Operand As WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition

			Dim ColumnName As String
			if FromJoinClause Is Nothing then	
				ColumnName = ColumnParameter.Name.Replace("@","")
			else
				ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" +	ColumnParameter.Name.Replace("@","") + "]"
			End If
		
			Dim joincond As JoinCondition
            ' When a condition with that name already exists it is returned as it is, and the
            ' Operand argument is ignored.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                joincond = Me._joinparameter.JoinConditions.Item(ColumnName)
            Else
                joincond = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joincond)
            End If
            Return joincond	
		End Function	

        Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
    End Class

	<ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Each read wraps the stored JoinParameter in a new JoinClause, so cached _J fields do not
        ''' last between reads. Conditions still persist in the JoinParameter. An unknown alias
        ''' returns Nothing.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Dim joinclause As New JoinClause(MyBase.Item(JoinedAlias))
                    Return joinclause
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
	
#End Region

	Private Sub ValidaDados(ByVal objHierarquiaEstruturaInfo As HierarquiaEstruturaInfo)
		Try
			ValidaDadosNotNull(objHierarquiaEstruturaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal CodCargo_hqe As String, ByVal CodHrq_hqe As Integer)
	End Sub

	''' <summary>
	''' Only CodCargo_hqe can be Nothing, since the other fields are value types. Failing names are
	''' joined with a trailing comma, for example "CodCargo_hqe,", and passed to
	''' ExceptionValoresInvalidos.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objHierarquiaEstruturaInfo As HierarquiaEstruturaInfo)
		Dim strCampos As String = ""
		Try
			If objHierarquiaEstruturaInfo.CodCargo_hqe Is Nothing Then
				strCampos += "CodCargo_hqe,"
			End If
			If strCampos <> "" Then
				Throw New ExceptionValoresInvalidos("", strCampos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Acts as an in-memory upsert. If rows are loaded and FindByPrimaryKey finds the key, the
	''' current row is overwritten. If the search ends at EOF, or nothing is loaded, a new row is
	''' added first.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objHierarquiaEstruturaInfo As HierarquiaEstruturaInfo)
		Try
			ValidaDados(objHierarquiaEstruturaInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objHierarquiaEstruturaInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' All four fields are copied onto whichever row is current after the search or AddNew,
			' including the key columns.
			Me.CodCargo_hqe = objHierarquiaEstruturaInfo.CodCargo_hqe
			Me.CodHrq_hqe = objHierarquiaEstruturaInfo.CodHrq_hqe
			Me.NumNivel_hqe = objHierarquiaEstruturaInfo.NumNivel_hqe
			Me.PodeAlterar_hqe = objHierarquiaEstruturaInfo.PodeAlterar_hqe
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Insert(ByVal objHierarquiaEstruturaInfo As HierarquiaEstruturaInfo)
		Try
			ValidaDados(objHierarquiaEstruturaInfo)
			MyBase.Insert(objHierarquiaEstruturaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Alter(ByVal objHierarquiaEstruturaInfo As HierarquiaEstruturaInfo)
		Try
			ValidaDados(objHierarquiaEstruturaInfo)
			MyBase.Alter(objHierarquiaEstruturaInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an Info holding only the two key values and hands it to the Info overload, which does
	''' the actual removal.
	''' </summary>
	Public Overloads Sub Delete(ByVal CodCargo_hqe As String, ByVal CodHrq_hqe As Integer)
		Try
			ValidaDELETE(CodCargo_hqe, CodHrq_hqe)
			Dim objInfo As New HierarquiaEstruturaInfo()
			objInfo.CodCargo_hqe = CodCargo_hqe
			objInfo.CodHrq_hqe = CodHrq_hqe
			Delete(objInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Delete(ByVal objHierarquiaEstruturaInfo As HierarquiaEstruturaInfo)
		Try
			ValidaDELETE(objHierarquiaEstruturaInfo.CodCargo_hqe, objHierarquiaEstruturaInfo.CodHrq_hqe)
			' The base Delete runs first. The steps below then remove the matching loaded row so
			' the in-memory set no longer shows it.
			MyBase.Delete(objHierarquiaEstruturaInfo)
			If MyBase.RowCount <> 0 Then
				' Position and filter are saved before FindByPrimaryKey moves the cursor, and
				' restored afterwards, so the caller's place in the rows is kept.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim objInfo As New HierarquiaEstruturaInfo()
				objInfo.CodCargo_hqe = objHierarquiaEstruturaInfo.CodCargo_hqe
				objInfo.CodHrq_hqe = objHierarquiaEstruturaInfo.CodHrq_hqe
				MyBase.FindByPrimaryKey(objInfo)
				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					' Accepting only the current row's change marks the view deletion as done, so
					' it is not sent again as a pending delete.
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new HierarquiaEstruturaInfo, so later cursor moves or edits do
	''' not change the returned object.
	''' </summary>
	Public Function GetInfoData() As HierarquiaEstruturaInfo
		Dim objInfo As New HierarquiaEstruturaInfo()
		' With no current row, where BOF or EOF is true, the returned object keeps its default values.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objInfo.CodCargo_hqe = Me.CodCargo_hqe
			objInfo.CodHrq_hqe = Me.CodHrq_hqe
			objInfo.NumNivel_hqe = Me.NumNivel_hqe
			objInfo.PodeAlterar_hqe = Me.PodeAlterar_hqe
		End If
		Return objInfo
	End Function
	
	<ComVisible(False)>
	Public Class Parameters 		
		
		Public Shared ReadOnly Property CodCargo_hqe As UAUADODB.Parameter
			Get
				' The key column is declared as VarChar of length 5, so longer codes do not fit
				' this parameter's declared size.
				Return UAUADODBUtil.CriaADODBAParameter("@CodCargo_hqe", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property CodHrq_hqe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodHrq_hqe", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumNivel_hqe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumNivel_hqe", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property PodeAlterar_hqe As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PodeAlterar_hqe", SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class
	
	''' <summary>
	''' Returns the same strings as ColumnNames through instance properties. This is the form
	''' ColumnNamesCOM hands out, since the class is exposed to COM.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()>
    Public class HierarquiaEstruturaColumnNames

        Public ReadOnly Property CodCargo_hqe() As String
            Get
                Return "CodCargo_hqe"
            End Get
        End Property

        Public ReadOnly Property CodHrq_hqe() As String
            Get
                Return "CodHrq_hqe"
            End Get
        End Property

        Public ReadOnly Property NumNivel_hqe() As String
            Get
                Return "NumNivel_hqe"
            End Get
        End Property

        Public ReadOnly Property PodeAlterar_hqe() As String
            Get
                Return "PodeAlterar_hqe"
            End Get
        End Property


	End Class 
	
	<ComVisible(False)>
    Public Class ColumnNames
        
        Public Const CodCargo_hqe As String = "CodCargo_hqe"
        Public Const CodHrq_hqe As String = "CodHrq_hqe"
        Public Const NumNivel_hqe As String = "NumNivel_hqe"
        Public Const PodeAlterar_hqe As String = "PodeAlterar_hqe"

	End Class 
	
	Private Class MyFields

        Public Property CodCargo_hqe As UAUADODB.Field
        Public Property CodHrq_hqe As UAUADODB.Field
        Public Property NumNivel_hqe As UAUADODB.Field
        Public Property PodeAlterar_hqe As UAUADODB.Field

    End Class
		
	Private fields As MyFields = New MyFields()
End Class
