' Maps rows of the table named by QuerySource onto an ADO-based entity: typed properties read and
' write the current row, and command builders turn the six columns into parameterised INSERT,
' UPDATE and DELETE text. Nested Where, Aggregate and Join classes attach conditions to the
' entity's shared Query object. A column property registers a parameter on its first read and
' returns the cached one afterwards, while TearOff registers a new one on every read. The reset
' methods must clear the cache and the Query together. The PesTelInfo methods check the required
' strings, then delegate to the base class and keep the loaded rows in step.
#Region "Includes"
Imports System.Text
Imports System.Collections.Specialized
Imports System.Data
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL
#End Region
''' <summary>
''' Declared MustInherit, so only a derived class can be instantiated. Every member reads and writes
''' through the SqlClientEntity base helpers.
''' </summary>
Public MustInherit Class _PesTel
	Inherits SqlClientEntity

	Public Sub New()
		' Every SQL string built here reads this value, as does every where-parameter
		' registration, so it must be set before any of them run. That covers LoadAll,
		' LoadByPrimaryKey and the insert and delete commands.
		Me.QuerySource = "PesTel"
	End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Caches one WhereParameter per column. The first read of a column property registers an
    ''' equality condition on the entity's Query, and later reads hand back that same object without
    ''' registering again. Use TearOff when a second, independent condition on the same column is
    ''' needed.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Created lazily and kept for the life of this clause. It holds a back reference so its
        ''' getters can reach _entity.Query.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Example: reading Where.Pes_tel twice registers one parameter, because the second read
        ''' finds _Pes_tel_W set and returns it. The five properties below follow the same pattern.
        ''' </summary>
        Public ReadOnly Property Pes_tel() As WhereParameter
            Get
                If _Pes_tel_W Is Nothing Then
                    _Pes_tel_W = TearOff.Pes_tel
                End If
                Return _Pes_tel_W
            End Get
        End Property

        Public ReadOnly Property Fone_tel() As WhereParameter
            Get
                If _Fone_tel_W Is Nothing Then
                    _Fone_tel_W = TearOff.Fone_tel
                End If
                Return _Fone_tel_W
            End Get
        End Property

        Public ReadOnly Property Ddd_tel() As WhereParameter
            Get
                If _Ddd_tel_W Is Nothing Then
                    _Ddd_tel_W = TearOff.Ddd_tel
                End If
                Return _Ddd_tel_W
            End Get
        End Property

        Public ReadOnly Property Ram_tel() As WhereParameter
            Get
                If _Ram_tel_W Is Nothing Then
                    _Ram_tel_W = TearOff.Ram_tel
                End If
                Return _Ram_tel_W
            End Get
        End Property

        Public ReadOnly Property Tipo_tel() As WhereParameter
            Get
                If _Tipo_tel_W Is Nothing Then
                    _Tipo_tel_W = TearOff.Tipo_tel
                End If
                Return _Tipo_tel_W
            End Get
        End Property

        Public ReadOnly Property Principal_tel() As WhereParameter
            Get
                If _Principal_tel_W Is Nothing Then
                    _Principal_tel_W = TearOff.Principal_tel
                End If
                Return _Principal_tel_W
            End Get
        End Property

		''' <summary>
		''' Both steps are needed together. Clearing only the cache would leave stale conditions in
		''' the Query. Flushing only the Query would leave cached parameters, so the next Where.X
		''' read would return a parameter the Query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

			_Pes_tel_W = Nothing
			_Fone_tel_W = Nothing
			_Ddd_tel_W = Nothing
			_Ram_tel_W = Nothing
			_Tipo_tel_W = Nothing
			_Principal_tel_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
        Private _Pes_tel_W As WhereParameter = Nothing
        Private _Fone_tel_W As WhereParameter = Nothing
        Private _Ddd_tel_W As WhereParameter = Nothing
        Private _Ram_tel_W As WhereParameter = Nothing
        Private _Tipo_tel_W As WhereParameter = Nothing
        Private _Principal_tel_W As WhereParameter = Nothing

		''' <summary>
		''' Owner entity whose Query collects every parameter this clause creates.
		''' </summary>
		Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
		
		''' <summary>
		''' Unlike the outer properties, every getter here builds a new parameter and registers it,
		''' so each read adds one more condition. Reading TearOff.Pes_tel twice yields two separate
		''' conditions on Pes_tel.
		''' </summary>
		<ComVisible(False)> Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Pes_tel() As WhereParameter
				Get
					' The column name comes from ColumnNames and the ADO parameter from
					' Parameters; the operand starts as Equal.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Pes_tel, Parameters.Pes_tel, WhereParameter.Operand.Equal)
					' Registered under QuerySource as the table name. The parameter is returned so
					' the caller works on the same object the Query holds.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Fone_tel() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Fone_tel, Parameters.Fone_tel, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Ddd_tel() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Ddd_tel, Parameters.Ddd_tel, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Ram_tel() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Ram_tel, Parameters.Ram_tel, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Tipo_tel() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Tipo_tel, Parameters.Tipo_tel, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Principal_tel() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Principal_tel, Parameters.Principal_tel, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		
    End Class
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregates. Column properties cache the first AggregateParameter
    ''' they register, TearOff registers a new one on every read, and AggregateClauseReset clears
    ''' the cache and flushes the Query's aggregate list together.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause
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

        Public ReadOnly Property Pes_tel() As AggregateParameter
            Get
                If _Pes_tel_W Is Nothing Then
                    _Pes_tel_W = TearOff.Pes_tel
                End If
                Return _Pes_tel_W
            End Get
        End Property

        Public ReadOnly Property Fone_tel() As AggregateParameter
            Get
                If _Fone_tel_W Is Nothing Then
                    _Fone_tel_W = TearOff.Fone_tel
                End If
                Return _Fone_tel_W
            End Get
        End Property

        Public ReadOnly Property Ddd_tel() As AggregateParameter
            Get
                If _Ddd_tel_W Is Nothing Then
                    _Ddd_tel_W = TearOff.Ddd_tel
                End If
                Return _Ddd_tel_W
            End Get
        End Property

        Public ReadOnly Property Ram_tel() As AggregateParameter
            Get
                If _Ram_tel_W Is Nothing Then
                    _Ram_tel_W = TearOff.Ram_tel
                End If
                Return _Ram_tel_W
            End Get
        End Property

        Public ReadOnly Property Tipo_tel() As AggregateParameter
            Get
                If _Tipo_tel_W Is Nothing Then
                    _Tipo_tel_W = TearOff.Tipo_tel
                End If
                Return _Tipo_tel_W
            End Get
        End Property

        Public ReadOnly Property Principal_tel() As AggregateParameter
            Get
                If _Principal_tel_W Is Nothing Then
                    _Principal_tel_W = TearOff.Principal_tel
                End If
                Return _Principal_tel_W
            End Get
        End Property

		''' <summary>
		''' Must stay paired with the flush below, for the same reason as WhereClauseReset:
		''' otherwise the cache and the Query disagree about which aggregates exist.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Pes_tel_W = Nothing
		_Fone_tel_W = Nothing
		_Ddd_tel_W = Nothing
		_Ram_tel_W = Nothing
		_Tipo_tel_W = Nothing
		_Principal_tel_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
        Private _Pes_tel_W As AggregateParameter = Nothing
        Private _Fone_tel_W As AggregateParameter = Nothing
        Private _Ddd_tel_W As AggregateParameter = Nothing
        Private _Ram_tel_W As AggregateParameter = Nothing
        Private _Tipo_tel_W As AggregateParameter = Nothing
        Private _Principal_tel_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
		
		''' <summary>
		''' Each getter adds a fresh AggregateParameter to the Query. Unlike the where tear-off, no
		''' table name or operand is passed.
		''' </summary>
		<ComVisible(False)> Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property Pes_tel() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Pes_tel, Parameters.Pes_tel)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property Fone_tel() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Fone_tel, Parameters.Fone_tel)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property Ddd_tel() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Ddd_tel, Parameters.Ddd_tel)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property Ram_tel() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Ram_tel, Parameters.Ram_tel)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property Tipo_tel() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_tel, Parameters.Tipo_tel)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property Principal_tel() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Principal_tel, Parameters.Principal_tel)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		
    End Class
#End Region	

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter taken from the Joins proxy. Conditions live in that JoinParameter's
    ''' JoinConditions, looked up by a column key, so asking twice for the same key returns the
    ''' existing condition. The _X_J fields only cache per wrapper instance.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Receives the JoinParameter itself, not this wrapper, so the conditions it creates land
        ''' in the same JoinConditions collection this clause reads.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Result columns are stored on the wrapped JoinParameter, so they outlive this
            ' wrapper.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only derived code can call it. The dictionary and the six cached fields
        ''' are cleared together; otherwise a cached property would keep returning a condition that
        ''' is no longer in JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Pes_tel_J = Nothing
            _Fone_tel_J = Nothing
            _Ddd_tel_J = Nothing
            _Ram_tel_J = Nothing
            _Tipo_tel_J = Nothing
            _Principal_tel_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condicao As JoinCondition
            Dim coluna As String
            If FromJoinClause Is Nothing Then
                ' Replace removes every "@" in the name, not only the leading one.
                coluna = ColumnParameter.Name.Replace("@", "")
            Else
                coluna = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            If _joinparameter.JoinConditions.ContainsKey(coluna) Then
                condicao = _joinparameter.JoinConditions(coluna)
            Else
                ' Created with Nothing as the last constructor argument, whereas the tear-off
                ' getters pass "PesTel". Conditions from the two routes therefore differ even for
                ' the same key, and whichever route runs first decides what is stored.
                condicao = New JoinCondition(coluna, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condicao)
            End If
            Return condicao
        End Function

        ''' <summary>
        ''' Cached per JoinClause instance. JoinsProxy.Item builds a new JoinClause on each lookup,
        ''' so this cache does not carry across lookups, but the condition itself is found again in
        ''' JoinConditions by its key.
        ''' </summary>
        Public ReadOnly Property Pes_tel() As JoinCondition
            Get
                If _Pes_tel_J Is Nothing Then
                    _Pes_tel_J = TearOff.Pes_tel
                End If
                Return _Pes_tel_J
            End Get
        End Property

        Public ReadOnly Property Fone_tel() As JoinCondition
            Get
                If _Fone_tel_J Is Nothing Then
                    _Fone_tel_J = TearOff.Fone_tel
                End If
                Return _Fone_tel_J
            End Get
        End Property

        Public ReadOnly Property Ddd_tel() As JoinCondition
            Get
                If _Ddd_tel_J Is Nothing Then
                    _Ddd_tel_J = TearOff.Ddd_tel
                End If
                Return _Ddd_tel_J
            End Get
        End Property

        Public ReadOnly Property Ram_tel() As JoinCondition
            Get
                If _Ram_tel_J Is Nothing Then
                    _Ram_tel_J = TearOff.Ram_tel
                End If
                Return _Ram_tel_J
            End Get
        End Property

        Public ReadOnly Property Tipo_tel() As JoinCondition
            Get
                If _Tipo_tel_J Is Nothing Then
                    _Tipo_tel_J = TearOff.Tipo_tel
                End If
                Return _Tipo_tel_J
            End Get
        End Property

        Public ReadOnly Property Principal_tel() As JoinCondition
            Get
                If _Principal_tel_J Is Nothing Then
                    _Principal_tel_J = TearOff.Principal_tel
                End If
                Return _Principal_tel_J
            End Get
        End Property

        Private _Pes_tel_J As JoinCondition = Nothing
        Private _Fone_tel_J As JoinCondition = Nothing
        Private _Ddd_tel_J As JoinCondition = Nothing
        Private _Ram_tel_J As JoinCondition = Nothing
        Private _Tipo_tel_J As JoinCondition = Nothing
        Private _Principal_tel_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Looks up the key "Pes_tel" before creating, so repeated reads share one condition,
            ''' as do AddJoinCondition calls with no FromJoinClause. The literal "PesTel" is passed
            ''' rather than QuerySource, so it does not follow a changed QuerySource.
            ''' </summary>
            Public ReadOnly Property Pes_tel() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Pes_tel") Then
                        condicao = _clause.JoinConditions("Pes_tel")
                    Else
                        condicao = New JoinCondition("Pes_tel", Parameters.Pes_tel, "", WhereParameter.Operand.Equal, False, Nothing, "PesTel")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Fone_tel() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Fone_tel") Then
                        condicao = _clause.JoinConditions("Fone_tel")
                    Else
                        condicao = New JoinCondition("Fone_tel", Parameters.Fone_tel, "", WhereParameter.Operand.Equal, False, Nothing, "PesTel")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Ddd_tel() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Ddd_tel") Then
                        condicao = _clause.JoinConditions("Ddd_tel")
                    Else
                        condicao = New JoinCondition("Ddd_tel", Parameters.Ddd_tel, "", WhereParameter.Operand.Equal, False, Nothing, "PesTel")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Ram_tel() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Ram_tel") Then
                        condicao = _clause.JoinConditions("Ram_tel")
                    Else
                        condicao = New JoinCondition("Ram_tel", Parameters.Ram_tel, "", WhereParameter.Operand.Equal, False, Nothing, "PesTel")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Tipo_tel() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Tipo_tel") Then
                        condicao = _clause.JoinConditions("Tipo_tel")
                    Else
                        condicao = New JoinCondition("Tipo_tel", Parameters.Tipo_tel, "", WhereParameter.Operand.Equal, False, Nothing, "PesTel")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Principal_tel() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Principal_tel") Then
                        condicao = _clause.JoinConditions("Principal_tel")
                    Else
                        condicao = New JoinCondition("Principal_tel", Parameters.Principal_tel, "", WhereParameter.Operand.Equal, False, Nothing, "PesTel")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

    End Class

    ''' <summary>
    ''' The indexer shadows the base list's indexer to return a typed JoinClause wrapper around the
    ''' stored JoinParameter.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim clausula As JoinClause
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper is returned on every call; only the JoinParameter underneath
                    ' is shared.
                    clausula = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An unknown alias yields Nothing, so chaining a property onto it, as in
                    ' Joins("x").Pes_tel, throws NullReferenceException.
                    clausula = Nothing
                End If
                Return clausula
            End Get
        End Property
    End Class
#End Region
	
#Region "Parameter Clause"
	''' <summary>
	''' Factory for the ADO parameter of each column, and every property calls CriaADODBAParameter
	''' on each access. Each name is the column name with a leading "@". GetInsertCommand and
	''' AddJoinCondition strip the "@" to recover the column, so a name change here must match
	''' ColumnNames.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters
        
        Public Shared ReadOnly Property Pes_tel() As UAUADODB.Parameter
            Get
                ' The third argument is 0 for the Int and TinyInt columns and the declared length
                ' for the VarChar ones below (11, 4 and 50).
                Return UAUADODBUtil.CriaADODBAParameter("@Pes_tel", SqlDbType.Int, 0)
            End Get            
        End Property
                                                            
        Public Shared ReadOnly Property Fone_tel() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Fone_tel", SqlDbType.VarChar, 11)
            End Get            
        End Property
                                                            
        Public Shared ReadOnly Property Ddd_tel() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Ddd_tel", SqlDbType.VarChar, 4)
            End Get            
        End Property
                                                            
        Public Shared ReadOnly Property Ram_tel() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Ram_tel", SqlDbType.VarChar, 50)
            End Get            
        End Property
                                                            
        Public Shared ReadOnly Property Tipo_tel() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_tel", SqlDbType.TinyInt, 0)
            End Get            
        End Property
                                                            
        Public Shared ReadOnly Property Principal_tel() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Principal_tel", SqlDbType.TinyInt, 0)
            End Get            
        End Property
                                    
	End Class
#End Region	

#Region "ColumnNames"
	''' <summary>
	''' Plain column-name constants used by the where, aggregate and primary-key code.
	''' PesTelColumnNames repeats the same strings for COM callers and must be kept in step.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames
		Public Const Pes_tel As String = "Pes_tel"
		Public Const Fone_tel As String = "Fone_tel"
		Public Const Ddd_tel As String = "Ddd_tel"
		Public Const Ram_tel As String = "Ram_tel"
		Public Const Tipo_tel As String = "Tipo_tel"
		Public Const Principal_tel As String = "Principal_tel"
	End Class
#End Region

#Region "Rewind Method"
    ''' <summary>
    ''' Holds one Field reference per column. Each typed property passes its slot, together with the
    ''' column name, to GetField.
    ''' </summary>
    Private Class MyFields
        Private _Pes_tel As UAUADODB.Field
        Private _Fone_tel As UAUADODB.Field
        Private _Ddd_tel As UAUADODB.Field
        Private _Ram_tel As UAUADODB.Field
        Private _Tipo_tel As UAUADODB.Field
        Private _Principal_tel As UAUADODB.Field

        Public Property Pes_tel As UAUADODB.Field
            Get
                Return _Pes_tel
            End Get
            Set       
                _Pes_tel = Value
            End Set
        End Property
        
        Public Property Fone_tel As UAUADODB.Field
            Get
                Return _Fone_tel
            End Get
            Set       
                _Fone_tel = Value
            End Set
        End Property
        
        Public Property Ddd_tel As UAUADODB.Field
            Get
                Return _Ddd_tel
            End Get
            Set       
                _Ddd_tel = Value
            End Set
        End Property
        
        Public Property Ram_tel As UAUADODB.Field
            Get
                Return _Ram_tel
            End Get
            Set       
                _Ram_tel = Value
            End Set
        End Property
        
        Public Property Tipo_tel As UAUADODB.Field
            Get
                Return _Tipo_tel
            End Get
            Set       
                _Tipo_tel = Value
            End Set
        End Property
        
        Public Property Principal_tel As UAUADODB.Field
            Get
                Return _Principal_tel
            End Get
            Set       
                _Principal_tel = Value
            End Set
        End Property
        
    End Class
	Private fields As New MyFields()
#End Region	

	
#Region "AddNew Method"
	
	''' <summary>
	''' Adds no behaviour beyond the base AddNew; the PesTelInfo overload further down is the one
	''' that fills values.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub
			
#End Region	
	
#Region "LoadAll Method"               
	''' <summary>
	''' Reads every row with no filter. Unlike the other builders, the table name is not bracketed.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
		
	End Function    
#End Region	
	
#Region "LoadByPrimaryKey Method"           
	''' <summary>
	''' Builds parameter declarations from the three key values, then a SELECT on the key condition
	''' produced by the base class, and runs both as one batch. ListDictionary keeps insertion
	''' order. Its keys are the ADO parameter objects and its values are the arguments.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey( _
		ByVal dddTel As String, ByVal foneTel As String, ByVal pesTel As Integer) As Boolean
	
		Dim parametros As ListDictionary = New ListDictionary()       
		Dim whereSql As String = ""
		parametros.Add(_PesTel.Parameters.Pes_tel, pesTel)
		parametros.Add(_PesTel.Parameters.Fone_tel, foneTel)
		parametros.Add(_PesTel.Parameters.Ddd_tel, dddTel)
	
		Dim sqlCmd As String
		sqlCmd = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' whereSql is still empty when appended here. It is filled on the next line and appended
		' in the LoadFromSql call, so the final text is the declarations, then SELECT ... WHERE,
		' then the key condition.
		sqlCmd += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereSql
		whereSql = MyBase.GetWherePrimaryKey()
	
		' The same dictionary supplies the values for the declarations built above.
		Return MyBase.LoadFromSql(sqlCmd + whereSql, parametros)
	
	End Function
#End Region	

#Region "ColumnNamesCOM" 'Propriedade para uso de IDE de automação no lugar do tradicional "ColumnNames". 
    ''' <summary>
    ''' Created on first call and reused; the instance carries no state besides its constant
    ''' strings.
    ''' </summary>
    Public Function ColumnNamesCOM() As PesTelColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New PesTelColumnNames()
        End If
        Return _columnNamesCOM
    End Function

    Private _columnNamesCOM As PesTelColumnNames

    ''' <summary>
    ''' ComClass exposes this type to COM. Each property returns a literal equal to the matching
    ''' ColumnNames constant.
    ''' </summary>
    <ComClass()> _
    Public Class PesTelColumnNames 
        Public ReadOnly Property Pes_tel As String
            Get
                Return "Pes_tel"
            End Get
        End Property
    
        Public ReadOnly Property Fone_tel As String
            Get
                Return "Fone_tel"
            End Get
        End Property
    
        Public ReadOnly Property Ddd_tel As String
            Get
                Return "Ddd_tel"
            End Get
        End Property
    
        Public ReadOnly Property Ram_tel As String
            Get
                Return "Ram_tel"
            End Get
        End Property
    
        Public ReadOnly Property Tipo_tel As String
            Get
                Return "Tipo_tel"
            End Get
        End Property
    
        Public ReadOnly Property Principal_tel As String
            Get
                Return "Principal_tel"
            End Get
        End Property
    End Class 
#End Region 
	
#Region "Property Pes_tel"
	''' <summary>
	''' Reads and writes the current row through the base typed helpers, passing the Field slot in
	''' fields and the column name together on every access.
	''' </summary>
	Public Overridable Property Pes_tel As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Pes_tel, "Pes_tel"))
		End Get
		Set                
			MyBase.SetInteger(MyBase.GetField(fields.Pes_tel, "Pes_tel"), Value)        
		End Set
	End Property
	
	''' <summary>
	''' Text view of the column: reading returns "" when the column is null, and writing "" sets it
	''' null. VB's string = treats Nothing as "", so assigning Nothing also nulls it. Any other text
	''' goes through SetIntegerAsString and then the Integer property, so "42" stores 42.
	''' </summary>
	Public Overridable Property s_Pes_tel As String
		Get
			Return If(Me.IsColumnNull("Pes_tel"), String.Empty, MyBase.GetIntegerAsString(MyBase.GetField(fields.Pes_tel, "Pes_tel")))
		End Get
		Set 
			If (String.Empty = value) Then 
				MyBase.SetColumnNull("Pes_tel")
			Else
				Me.Pes_tel = MyBase.SetIntegerAsString(value) 
			End If 
		End Set 
	End Property
#End Region
	
#Region "Property Fone_tel"
	Public Overridable Property Fone_tel As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Fone_tel, "Fone_tel"))
		End Get
		Set                
			MyBase.SetString(MyBase.GetField(fields.Fone_tel, "Fone_tel"), Value)        
		End Set
	End Property
	
	''' <summary>
	''' Same null mapping as s_Pes_tel: "" or Nothing writes null, and a null column reads as "".
	''' </summary>
	Public Overridable Property s_Fone_tel As String
		Get
			Return If(Me.IsColumnNull("Fone_tel"), String.Empty, MyBase.GetStringAsString(MyBase.GetField(fields.Fone_tel, "Fone_tel")))
		End Get
		Set 
			If (String.Empty = value) Then 
				MyBase.SetColumnNull("Fone_tel")
			Else
				Me.Fone_tel = MyBase.SetStringAsString(value) 
			End If 
		End Set 
	End Property
#End Region
	
#Region "Property Ddd_tel"
	Public Overridable Property Ddd_tel As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Ddd_tel, "Ddd_tel"))
		End Get
		Set                
			MyBase.SetString(MyBase.GetField(fields.Ddd_tel, "Ddd_tel"), Value)        
		End Set
	End Property
	
	Public Overridable Property s_Ddd_tel As String
		Get
			Return If(Me.IsColumnNull("Ddd_tel"), String.Empty, MyBase.GetStringAsString(MyBase.GetField(fields.Ddd_tel, "Ddd_tel")))
		End Get
		Set 
			If (String.Empty = value) Then 
				MyBase.SetColumnNull("Ddd_tel")
			Else
				Me.Ddd_tel = MyBase.SetStringAsString(value) 
			End If 
		End Set 
	End Property
#End Region
	
#Region "Property Ram_tel"
	Public Overridable Property Ram_tel As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Ram_tel, "Ram_tel"))
		End Get
		Set                
			MyBase.SetString(MyBase.GetField(fields.Ram_tel, "Ram_tel"), Value)        
		End Set
	End Property
	
	Public Overridable Property s_Ram_tel As String
		Get
			Return If(Me.IsColumnNull("Ram_tel"), String.Empty, MyBase.GetStringAsString(MyBase.GetField(fields.Ram_tel, "Ram_tel")))
		End Get
		Set 
			If (String.Empty = value) Then 
				MyBase.SetColumnNull("Ram_tel")
			Else
				Me.Ram_tel = MyBase.SetStringAsString(value) 
			End If 
		End Set 
	End Property
#End Region
	
#Region "Property Tipo_tel"
	Public Overridable Property Tipo_tel As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Tipo_tel, "Tipo_tel"))
		End Get
		Set                
			MyBase.SetByte(MyBase.GetField(fields.Tipo_tel, "Tipo_tel"), Value)        
		End Set
	End Property
	
	''' <summary>
	''' Byte-typed, so the text goes through SetByteAsString before reaching Tipo_tel; "" still
	''' means null.
	''' </summary>
	Public Overridable Property s_Tipo_tel As String
		Get
			Return If(Me.IsColumnNull("Tipo_tel"), String.Empty, MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_tel, "Tipo_tel")))
		End Get
		Set 
			If (String.Empty = value) Then 
				MyBase.SetColumnNull("Tipo_tel")
			Else
				Me.Tipo_tel = MyBase.SetByteAsString(value) 
			End If 
		End Set 
	End Property
#End Region
	
#Region "Property Principal_tel"
	Public Overridable Property Principal_tel As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Principal_tel, "Principal_tel"))
		End Get
		Set                
			MyBase.SetByte(MyBase.GetField(fields.Principal_tel, "Principal_tel"), Value)        
		End Set
	End Property
	
	Public Overridable Property s_Principal_tel As String
		Get
			Return If(Me.IsColumnNull("Principal_tel"), String.Empty, MyBase.GetByteAsString(MyBase.GetField(fields.Principal_tel, "Principal_tel")))
		End Get
		Set 
			If (String.Empty = value) Then 
				MyBase.SetColumnNull("Principal_tel")
			Else
				Me.Principal_tel = MyBase.SetByteAsString(value) 
			End If 
		End Set 
	End Property
#End Region
	
	
	
#Region "Where Clause Property Exposure"
    ''' <summary>
    ''' One WhereClause per entity, created on first read. Its cached parameters persist until
    ''' WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property
    
    Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause Property Exposure"
    ''' <summary>
    ''' Same lazy single instance as Where, for aggregates.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
    End Property
    
    Private _aggregateClause As AggregateClause = Nothing
#End Region	

#Region "OnInsert Extended Method"
	
	''' <summary>
	''' Derives both lists from the parameters CreateParameters appended. Six parameters give
	''' "[Pes_tel],...,[Principal_tel]" and "?,?,?,?,?,?", and ToString(0, Length - 1) drops the
	''' trailing comma. The "?" markers are positional, so values bind in append order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
      
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim Str_Parameters As StringBuilder = New StringBuilder()
        Dim Str_Values As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        ' Stripping "@" turns "@Fone_tel" into the column name "Fone_tel". This holds only while
        ' each parameter name is "@" plus the column name.
        For Each param As UAUADODB.Parameter In cmd.Parameters
            Str_Parameters.Append("[")
            Str_Parameters.Append(param.Name.Replace("@",""))
            Str_Parameters.Append("],")
            Str_Values.Append("?,")
        Next
        ' Length - 1 is valid only because CreateParameters appends six parameters; with none,
        ' ToString(0, -1) would throw.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
                                        Str_Parameters.ToString(0, Str_Parameters.Length - 1), _
                                        Str_Values.ToString(0, Str_Values.Length - 1))

        Return cmd
		
	End Function

#End Region
			
#Region "OnUpdate Extended Method"
	''' <summary>
	''' All six parameters are created, and the statement text comes from the base class's
	''' GetSQLUpdate over that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()        
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
                
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        
        Return cmd

	End Function	
#End Region
		
#Region "OnDelete Extended Method"
	''' <summary>
	''' Only the three key parameters are appended, in the order Pes_tel, Fone_tel, Ddd_tel.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim Str_Keys As StringBuilder = New StringBuilder()        
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        
        ' Create the command object and the parameters
        cmd.CommandType = CommandTypeEnum.adCmdText        
        cmd.Parameters.Append(_PesTel.Parameters.Pes_tel)
        cmd.Parameters.Append(_PesTel.Parameters.Fone_tel)
        cmd.Parameters.Append(_PesTel.Parameters.Ddd_tel)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        
        ' The base key condition is appended after the declarations built from those three
        ' parameters.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()     

        Return cmd
	
	End Function	
#End Region
	
	''' <summary>
	''' Order matters: GetInsertCommand lists columns and "?" markers in exactly this order.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	
        cmd.Parameters.Append(_PesTel.Parameters.Pes_tel)
        cmd.Parameters.Append(_PesTel.Parameters.Fone_tel)
        cmd.Parameters.Append(_PesTel.Parameters.Ddd_tel)
        cmd.Parameters.Append(_PesTel.Parameters.Ram_tel)
        cmd.Parameters.Append(_PesTel.Parameters.Tipo_tel)
        cmd.Parameters.Append(_PesTel.Parameters.Principal_tel)
		
	End Sub    

    #Region "Extended Header code"

    ''' <summary>
    ''' The three key columns. LoadByPrimaryKey, GetDeleteCommand and both Delete overloads work
    ''' with exactly these three; Ram_tel, Tipo_tel and Principal_tel are never part of the key.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {ColumnNames.Ddd_tel, ColumnNames.Fone_tel, ColumnNames.Pes_tel}
        
    End Function
    
    ''' <summary>
    ''' Positions the cursor by moving forward from the first row. For example, with RowCount 5,
    ''' Index 2 means Rewind plus two MoveNext calls, which lands on the third row. Index 0 or below
    ''' stays on the first row. Index 5 or above makes four moves and leaves the cursor on the last
    ''' row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' Rewind
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' Runs RowCount - 1 times. With RowCount 0, Index 0 takes this branch and the loop 0
            ' To -2 runs zero times, leaving just the Rewind.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            ' Runs Index times, and is reached only for 0 < Index < RowCount.
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If

    End Sub
      
    
    ''' <summary>
    ''' Created once and handed to Query.SetJoins at creation, so the Query keeps a reference to
    ''' this same proxy and later joins added through it are visible there.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()

                MyBase.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property
 
    Private _joins As JoinsProxy = Nothing
    
    #End Region

    #Region "IPersistencia"
      
    ''' <summary>
    ''' Only the null checks run here. The Catch rethrows with Throw, which keeps the original stack
    ''' trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPesTelInfo As PesTelInfo)
      
	    Try          
              
            ValidaDadosNotNull(objPesTelInfo)
      
        Catch ex As Exception
            Throw

        End Try
    
    End Sub

    Private Sub ValidaDELETE(ByVal dddTel As String,ByVal foneTel As String,ByVal pesTel As Integer)

    End Sub
    
    ''' <summary>
    ''' Collects every missing required string before failing, so one exception names them all. If
    ''' both are Nothing the list is "Fone_tel,Ddd_tel,", trailing comma included. Pes_tel is an
    ''' Integer and cannot be Nothing, and an empty string passes because only Is Nothing is tested.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPesTelInfo As PesTelInfo)
      
	    Dim strValoresInvalidos As String = ""

        Try
                              	        
			If objPesTelInfo.Fone_tel Is Nothing Then
				strValoresInvalidos += "Fone_tel,"
			End If
			 		        
			If objPesTelInfo.Ddd_tel Is Nothing Then
				strValoresInvalidos += "Ddd_tel,"
			End If
			
		   
            If strValoresInvalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", strValoresInvalidos)
            End If

        Catch ex As Exception
            Throw
            
        End Try
       
    End Sub

    ''' <summary>
    ''' Works as an upsert on the loaded rows. With rows present it looks the key up and appends a
    ''' row only when the lookup ends at EOF; with no rows it appends directly. Validation runs
    ''' before any row is touched.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPesTelInfo As PesTelInfo)
        
        Try
             
            ValidaDados(objPesTelInfo)
            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objPesTelInfo)
                ' EOF after the lookup means no loaded row has this key. Otherwise the values
                ' below are written to whatever row the lookup left current.
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
                    
			' Key columns are always copied. The nullable ones below copy null as null instead of
			' writing the info object's default value.
			Me.Pes_tel = objPesTelInfo.Pes_tel
			 
			Me.Fone_tel = objPesTelInfo.Fone_tel
			 
			Me.Ddd_tel = objPesTelInfo.Ddd_tel
			 
            If objPesTelInfo.IsColumnNull(objPesTelInfo.ColumnNames().Ram_tel) Then
                MyBase.SetColumnNull(objPesTelInfo.ColumnNames().Ram_tel)
            Else
				Me.Ram_tel = objPesTelInfo.Ram_tel
			End If			
            If objPesTelInfo.IsColumnNull(objPesTelInfo.ColumnNames().Tipo_tel) Then
                MyBase.SetColumnNull(objPesTelInfo.ColumnNames().Tipo_tel)
            Else
				Me.Tipo_tel = objPesTelInfo.Tipo_tel
			End If			
            If objPesTelInfo.IsColumnNull(objPesTelInfo.ColumnNames().Principal_tel) Then
                MyBase.SetColumnNull(objPesTelInfo.ColumnNames().Principal_tel)
            Else
				Me.Principal_tel = objPesTelInfo.Principal_tel
			End If			
                                  
        Catch ex As Exception
            Throw

        End Try

    End Sub
    
	''' <summary>
	''' Validates the required strings, then hands the info object to the base Insert.
	''' </summary>
	Public Sub Insert(ByVal objPesTelInfo As PesTelInfo)
        
        Try
             
            ValidaDados(objPesTelInfo)

            MyBase.Insert(objPesTelInfo)

        Catch ex As Exception
            Throw
            
        End Try

    End Sub

	''' <summary>
	''' Same validation as Insert before the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objPesTelInfo As PesTelInfo)
        
        Try
             
            ValidaDados(objPesTelInfo)

            MyBase.Alter(objPesTelInfo)

        Catch ex As Exception
            Throw
            
        End Try

    End Sub
	
	''' <summary>
	''' Builds an info object holding only the three key values and routes it through the PesTelInfo
	''' overload, so both entry points share one path.
	''' </summary>
	Public Sub Delete(ByVal dddTel As String,ByVal foneTel As String,ByVal pesTel As Integer)

        Try
             
            ValidaDELETE(dddTel, foneTel, pesTel)
						
			Dim objPesTelInfo As PesTelInfo = New PesTelInfo()
			 
			objPesTelInfo.Pes_tel = pesTel
			 
			objPesTelInfo.Fone_tel = foneTel
			 
			objPesTelInfo.Ddd_tel = dddTel
			 
            Delete(objPesTelInfo)

        Catch ex As Exception
            Throw
            
        End Try

    End Sub

	''' <summary>
	''' After the base delete, the same row is also removed from the loaded rows. The position and
	''' filter are saved, the key is looked up, the current row is deleted and accepted, and then
	''' the position and filter are restored. This part is skipped when no rows are loaded.
	''' </summary>
	Public Sub Delete(ByVal objPesTelInfo As PesTelInfo)
	
		Dim objPesTel As New PesTel()
		
		Try
		
            ValidaDELETE(objPesTelInfo.Ddd_tel, objPesTelInfo.Fone_tel, objPesTelInfo.Pes_tel)
			 			
			MyBase.Delete(objPesTelInfo)
            
            If Me.RowCount <> 0 Then        
                Me.ArmazenarPosicaoEFiltro()

                ' A copy holding only the key values is used for the lookup.
                Dim objRetorno As New PesTelInfo()
				objRetorno.Pes_tel = objPesTelInfo.Pes_tel
				objRetorno.Fone_tel = objPesTelInfo.Fone_tel
				objRetorno.Ddd_tel = objPesTelInfo.Ddd_tel
                                
                MyBase.FindByPrimaryKey(objRetorno)
                ' Deletes locally only when the lookup found a row; a key absent from the loaded
                ' rows leaves them unchanged.
                If Not (Me.DefaultView.EOF) Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                
                ' Restores what ArmazenarPosicaoEFiltro saved. Both calls sit inside the RowCount
                ' check, so they run as a pair.
                MyBase.RestaurarPosicaoFiltro()
    		End If
		
		Catch ex As Exception
            Throw
            
        End Try
				
	End Sub	
#End Region

#Region "Metodos de retorno"

    #Region "GetInfoData"
    Public Function GetInfoData() As PesTelInfo
        
        Dim objPesTelInfo As New PesTelInfo()
        ' An info object with no values set is returned when the recordset is at BOF or EOF, that
        ' is, when there is no current row.
        If (Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF)) Then
            
			' Key columns are copied unconditionally.
			objPesTelInfo.Pes_tel = Me.Pes_tel
			
			objPesTelInfo.Fone_tel = Me.Fone_tel
			
			objPesTelInfo.Ddd_tel = Me.Ddd_tel
			
            ' A nullable column that is null is left unassigned on the info object rather than
            ' given a default.
            If Not MyBase.IsColumnNull("Ram_tel") Then
				objPesTelInfo.Ram_tel = Me.Ram_tel
			End If
               
            If Not MyBase.IsColumnNull("Tipo_tel") Then
				objPesTelInfo.Tipo_tel = Me.Tipo_tel
			End If
               
            If Not MyBase.IsColumnNull("Principal_tel") Then
				objPesTelInfo.Principal_tel = Me.Principal_tel
			End If
                                                                          	
        End If

        Return objPesTelInfo

    End Function
    #End Region

#End Region
	
End Class
