' Defines an abstract data-access entity over the "MensBoleto" table. Typed properties read and
' write the current row through base-class getters and setters, and the s_ properties map empty
' strings to column nulls. The nested Where, Aggregate and Join clause objects register parameters
' in the entity's Query, lazily and on demand. The Parameters class supplies the ADO parameters
' that LoadByPrimaryKey and the insert, update and delete commands are built from. The AddNew,
' Insert, Alter and Delete methods take a MensBoletoInfo, and Delete also removes the matching row
' from the loaded rows once the base delete has run.
Option Strict On
Option Explicit On 
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery
Public MustInherit Class _MensBoleto
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource is the table name placed in every SQL string built here. It is also the key
		' under which WhereClause registers its parameters, so changing it changes every load,
		' insert and delete as well as the filters.
		Me.QuerySource = "MensBoleto"
	End Sub
		
#Region "Where Clause"
    ''' <summary>
    ''' Builds filter conditions on the owning entity's Query, one column property per table column,
    ''' all with the Equal operand.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The TearOff object is created on first read and reused afterwards. Its properties create
		''' a new condition each time they are read, while the properties of this class hand back a
		''' cached one.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

#Region "TearOff's"
		<ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Each read creates a new WhereParameter and registers it right away, so reading the
			''' same property twice adds two separate conditions on the same column. Use the cached
			''' WhereClause property instead when only one condition per column is wanted.
			''' </summary>
			Public ReadOnly Property Empresa_mbl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_mbl, Parameters.Empresa_mbl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where) 
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Banco_mbl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_mbl, Parameters.Banco_mbl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where) 
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Mensagem_mbl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Mensagem_mbl, Parameters.Mensagem_mbl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where) 
					Return where
				End Get
			End Property
	
			Public ReadOnly Property ComPerson_mbl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ComPerson_mbl, Parameters.ComPerson_mbl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where) 
					Return where
				End Get
			End Property
	
			Public ReadOnly Property NumMens_mbl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMens_mbl, Parameters.NumMens_mbl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where) 
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Padrao_mbl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Padrao_mbl, Parameters.Padrao_mbl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where) 
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Tipo_mbl() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_mbl, Parameters.Tipo_mbl, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where) 
					Return where
				End Get
			End Property
	
			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' The first read goes through TearOff, which registers one condition, and later reads
		''' return that same object. So however often it is read, this property adds at most one
		''' condition for the column until WhereClauseReset runs.
		''' </summary>
		Public ReadOnly Property Empresa_mbl() As WhereParameter 
			Get
				If _Empresa_mbl_W Is Nothing Then
					_Empresa_mbl_W = TearOff.Empresa_mbl
				End If
				Return _Empresa_mbl_W
			End Get
		End Property

		Public ReadOnly Property Banco_mbl() As WhereParameter 
			Get
				If _Banco_mbl_W Is Nothing Then
					_Banco_mbl_W = TearOff.Banco_mbl
				End If
				Return _Banco_mbl_W
			End Get
		End Property

		Public ReadOnly Property Mensagem_mbl() As WhereParameter 
			Get
				If _Mensagem_mbl_W Is Nothing Then
					_Mensagem_mbl_W = TearOff.Mensagem_mbl
				End If
				Return _Mensagem_mbl_W
			End Get
		End Property

		Public ReadOnly Property ComPerson_mbl() As WhereParameter 
			Get
				If _ComPerson_mbl_W Is Nothing Then
					_ComPerson_mbl_W = TearOff.ComPerson_mbl
				End If
				Return _ComPerson_mbl_W
			End Get
		End Property

		Public ReadOnly Property NumMens_mbl() As WhereParameter 
			Get
				If _NumMens_mbl_W Is Nothing Then
					_NumMens_mbl_W = TearOff.NumMens_mbl
				End If
				Return _NumMens_mbl_W
			End Get
		End Property

		Public ReadOnly Property Padrao_mbl() As WhereParameter 
			Get
				If _Padrao_mbl_W Is Nothing Then
					_Padrao_mbl_W = TearOff.Padrao_mbl
				End If
				Return _Padrao_mbl_W
			End Get
		End Property

		Public ReadOnly Property Tipo_mbl() As WhereParameter 
			Get
				If _Tipo_mbl_W Is Nothing Then
					_Tipo_mbl_W = TearOff.Tipo_mbl
				End If
				Return _Tipo_mbl_W
			End Get
		End Property

		''' <summary>
		''' A field holding Nothing means this clause has not registered a condition for that column
		''' since it was created or last reset.
		''' </summary>
		Private _Empresa_mbl_W As WhereParameter = Nothing
		Private _Banco_mbl_W As WhereParameter = Nothing
		Private _Mensagem_mbl_W As WhereParameter = Nothing
		Private _ComPerson_mbl_W As WhereParameter = Nothing
		Private _NumMens_mbl_W As WhereParameter = Nothing
		Private _Padrao_mbl_W As WhereParameter = Nothing
		Private _Tipo_mbl_W As WhereParameter = Nothing

		''' <summary>
		''' Both halves are needed. Clearing only the cached fields would leave the old conditions
		''' in the query. Flushing only the query would leave cached parameters that the next
		''' property read returns without registering them again.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_mbl_W = Nothing
			_Banco_mbl_W = Nothing
			_Mensagem_mbl_W = Nothing
			_ComPerson_mbl_W = Nothing
			_NumMens_mbl_W = Nothing
			_Padrao_mbl_W = Nothing
			_Tipo_mbl_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	

    ''' <summary>
    ''' A single WhereClause is created per entity and reused, so its cached per-column conditions
    ''' last across calls until WhereClauseReset.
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
    ''' Follows the same pattern as WhereClause, but for aggregate parameters. These are registered
    ''' through AddAggregateParameter without a QuerySource key.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The TearOff is created once per AggregateClause. Each read of one of its properties adds
		''' a new aggregate parameter to the query.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

#Region "AggregateParameter TearOff's"
		<ComVisible(False)> Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub

		''' <summary>
		''' Each read builds a new AggregateParameter for the column and adds it to the query, so
		''' two reads add two aggregates on the same column.
		''' </summary>
		Public ReadOnly Property Empresa_mbl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_mbl, Parameters.Empresa_mbl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Banco_mbl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_mbl, Parameters.Banco_mbl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Mensagem_mbl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mensagem_mbl, Parameters.Mensagem_mbl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ComPerson_mbl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ComPerson_mbl, Parameters.ComPerson_mbl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMens_mbl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMens_mbl, Parameters.NumMens_mbl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Padrao_mbl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Padrao_mbl, Parameters.Padrao_mbl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_mbl() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_mbl, Parameters.Tipo_mbl)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
#End Region	

		''' <summary>
		''' Caches the first aggregate parameter made through TearOff, so repeated reads add only
		''' one aggregate for this column until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_mbl() As AggregateParameter 
			Get
				If _Empresa_mbl_W Is Nothing Then
					_Empresa_mbl_W = TearOff.Empresa_mbl
				End If
				Return _Empresa_mbl_W
			End Get
		End Property

		Public ReadOnly Property Banco_mbl() As AggregateParameter 
			Get
				If _Banco_mbl_W Is Nothing Then
					_Banco_mbl_W = TearOff.Banco_mbl
				End If
				Return _Banco_mbl_W
			End Get
		End Property

		Public ReadOnly Property Mensagem_mbl() As AggregateParameter 
			Get
				If _Mensagem_mbl_W Is Nothing Then
					_Mensagem_mbl_W = TearOff.Mensagem_mbl
				End If
				Return _Mensagem_mbl_W
			End Get
		End Property

		Public ReadOnly Property ComPerson_mbl() As AggregateParameter 
			Get
				If _ComPerson_mbl_W Is Nothing Then
					_ComPerson_mbl_W = TearOff.ComPerson_mbl
				End If
				Return _ComPerson_mbl_W
			End Get
		End Property

		Public ReadOnly Property NumMens_mbl() As AggregateParameter 
			Get
				If _NumMens_mbl_W Is Nothing Then
					_NumMens_mbl_W = TearOff.NumMens_mbl
				End If
				Return _NumMens_mbl_W
			End Get
		End Property

		Public ReadOnly Property Padrao_mbl() As AggregateParameter 
			Get
				If _Padrao_mbl_W Is Nothing Then
					_Padrao_mbl_W = TearOff.Padrao_mbl
				End If
				Return _Padrao_mbl_W
			End Get
		End Property

		Public ReadOnly Property Tipo_mbl() As AggregateParameter 
			Get
				If _Tipo_mbl_W Is Nothing Then
					_Tipo_mbl_W = TearOff.Tipo_mbl
				End If
				Return _Tipo_mbl_W
			End Get
		End Property

		''' <summary>
		''' Nothing means no aggregate has been cached for the column since creation or the last
		''' reset.
		''' </summary>
		Private _Empresa_mbl_W As AggregateParameter = Nothing
		Private _Banco_mbl_W As AggregateParameter = Nothing
		Private _Mensagem_mbl_W As AggregateParameter = Nothing
		Private _ComPerson_mbl_W As AggregateParameter = Nothing
		Private _NumMens_mbl_W As AggregateParameter = Nothing
		Private _Padrao_mbl_W As AggregateParameter = Nothing
		Private _Tipo_mbl_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the caches and flushes the query's aggregate parameters together, for the same
		''' reason as WhereClauseReset: the cache and the query must not fall out of step.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_mbl_W = Nothing
		_Banco_mbl_W = Nothing
		_Mensagem_mbl_W = Nothing
		_ComPerson_mbl_W = Nothing
		_NumMens_mbl_W = Nothing
		_Padrao_mbl_W = Nothing
		_Tipo_mbl_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class	

    ''' <summary>
    ''' Created on first read and reused, so the cached aggregate parameters belong to this entity
    ''' instance.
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

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter, the join to a single aliased table. It exposes its join conditions
	''' per column of this table, plus AddJoinCondition for conditions that name another joined
	''' table.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause

#Region "TearOff's"
	''' <summary>
	''' Unlike the Where and Aggregate tear-offs, this one is built over the JoinParameter itself,
	''' and its properties look in JoinConditions before creating anything.
	''' </summary>
	<ComVisible(False)> Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub
	

			''' <summary>
			''' If JoinConditions already holds an entry keyed by the bare column name, that entry
			''' is returned. Otherwise a new Equal condition tagged with the table name "MensBoleto"
			''' is created and added. Repeated reads therefore never add a second condition for the
			''' same column.
			''' </summary>
			Public ReadOnly Property Empresa_mbl() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_mbl) Then
						where = Me._clause.JoinConditions(ColumnNames.Empresa_mbl)
					Else
						where = New JoinCondition(ColumnNames.Empresa_mbl, Parameters.Empresa_mbl, "", WhereParameter.Operand.Equal, False, Nothing, "MensBoleto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_mbl() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Banco_mbl) Then
						where = Me._clause.JoinConditions(ColumnNames.Banco_mbl)
					Else
						where = New JoinCondition(ColumnNames.Banco_mbl, Parameters.Banco_mbl, "", WhereParameter.Operand.Equal, False, Nothing, "MensBoleto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Mensagem_mbl() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Mensagem_mbl) Then
						where = Me._clause.JoinConditions(ColumnNames.Mensagem_mbl)
					Else
						where = New JoinCondition(ColumnNames.Mensagem_mbl, Parameters.Mensagem_mbl, "", WhereParameter.Operand.Equal, False, Nothing, "MensBoleto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property ComPerson_mbl() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ComPerson_mbl) Then
						where = Me._clause.JoinConditions(ColumnNames.ComPerson_mbl)
					Else
						where = New JoinCondition(ColumnNames.ComPerson_mbl, Parameters.ComPerson_mbl, "", WhereParameter.Operand.Equal, False, Nothing, "MensBoleto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumMens_mbl() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumMens_mbl) Then
						where = Me._clause.JoinConditions(ColumnNames.NumMens_mbl)
					Else
						where = New JoinCondition(ColumnNames.NumMens_mbl, Parameters.NumMens_mbl, "", WhereParameter.Operand.Equal, False, Nothing, "MensBoleto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Padrao_mbl() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Padrao_mbl) Then
						where = Me._clause.JoinConditions(ColumnNames.Padrao_mbl)
					Else
						where = New JoinCondition(ColumnNames.Padrao_mbl, Parameters.Padrao_mbl, "", WhereParameter.Operand.Equal, False, Nothing, "MensBoleto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_mbl() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_mbl) Then
						where = Me._clause.JoinConditions(ColumnNames.Tipo_mbl)
					Else
						where = New JoinCondition(ColumnNames.Tipo_mbl, Parameters.Tipo_mbl, "", WhereParameter.Operand.Equal, False, Nothing, "MensBoleto")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


		Private _clause As JoinParameter
	End Class
#End Region	

		''' <summary>
		''' Created on first read over this clause's JoinParameter. Because conditions are stored in
		''' the JoinParameter, a different JoinClause over the same JoinParameter sees the same
		''' conditions.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Caches the condition from TearOff in this JoinClause. Since TearOff already removes
		''' duplicates through JoinConditions, the cache only saves the dictionary lookup.
		''' ClearJoinConditions resets both.
		''' </summary>
		Public ReadOnly Property Empresa_mbl() As JoinCondition 
			Get
				If _Empresa_mbl_J Is Nothing Then
					_Empresa_mbl_J = TearOff.Empresa_mbl
				End If
				Return _Empresa_mbl_J
			End Get
		End Property

		Public ReadOnly Property Banco_mbl() As JoinCondition 
			Get
				If _Banco_mbl_J Is Nothing Then
					_Banco_mbl_J = TearOff.Banco_mbl
				End If
				Return _Banco_mbl_J
			End Get
		End Property

		Public ReadOnly Property Mensagem_mbl() As JoinCondition 
			Get
				If _Mensagem_mbl_J Is Nothing Then
					_Mensagem_mbl_J = TearOff.Mensagem_mbl
				End If
				Return _Mensagem_mbl_J
			End Get
		End Property

		Public ReadOnly Property ComPerson_mbl() As JoinCondition 
			Get
				If _ComPerson_mbl_J Is Nothing Then
					_ComPerson_mbl_J = TearOff.ComPerson_mbl
				End If
				Return _ComPerson_mbl_J
			End Get
		End Property

		Public ReadOnly Property NumMens_mbl() As JoinCondition 
			Get
				If _NumMens_mbl_J Is Nothing Then
					_NumMens_mbl_J = TearOff.NumMens_mbl
				End If
				Return _NumMens_mbl_J
			End Get
		End Property

		Public ReadOnly Property Padrao_mbl() As JoinCondition 
			Get
				If _Padrao_mbl_J Is Nothing Then
					_Padrao_mbl_J = TearOff.Padrao_mbl
				End If
				Return _Padrao_mbl_J
			End Get
		End Property

		Public ReadOnly Property Tipo_mbl() As JoinCondition 
			Get
				If _Tipo_mbl_J Is Nothing Then
					_Tipo_mbl_J = TearOff.Tipo_mbl
				End If
				Return _Tipo_mbl_J
			End Get
		End Property


		''' <summary>
		''' Nothing means this JoinClause has not fetched the column's condition since creation or
		''' since ClearJoinConditions.
		''' </summary>
		Private _Empresa_mbl_J As JoinCondition = Nothing
		Private _Banco_mbl_J As JoinCondition = Nothing
		Private _Mensagem_mbl_J As JoinCondition = Nothing
		Private _ComPerson_mbl_J As JoinCondition = Nothing
		Private _NumMens_mbl_J As JoinCondition = Nothing
		Private _Padrao_mbl_J As JoinCondition = Nothing
		Private _Tipo_mbl_J As JoinCondition = Nothing

        ''' <summary>
        ''' The JoinParameter passed in is kept by reference, and every condition and result column
        ''' added through this clause goes into it.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

	''' <summary>
	''' Adds a column of the joined table to the result. The column name is forwarded to the
	''' JoinParameter as given.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName As String)
		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub

	''' <summary>
	''' Removes every result column previously added from the joined table.
	''' </summary>
	Public Sub ClearResultColumn()
		Me._joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

	''' <summary>
	''' The JoinParameter's condition list is cleared, and the per-column fields cached in this
	''' JoinClause are set back to Nothing.
	''' </summary>
	Protected Sub ClearJoinConditions()
		Me._joinparameter.JoinConditions.Clear()
		Me._Empresa_mbl_J = Nothing
		Me._Banco_mbl_J = Nothing
		Me._Mensagem_mbl_J = Nothing
		Me._ComPerson_mbl_J = Nothing
		Me._NumMens_mbl_J = Nothing
		Me._Padrao_mbl_J = Nothing
		Me._Tipo_mbl_J = Nothing
	End Sub

	''' <summary>
	''' Finds or creates a condition keyed by the left-hand column text. For example, with
	''' FromJoinClause Nothing and Parameters.Banco_mbl the key is "Banco_mbl", the same key the
	''' Banco_mbl property uses, so both reach one entry. With a FromJoinClause whose alias is "T1"
	''' the key becomes "[T1].[Banco_mbl]".
	''' </summary>
	Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

		Dim ColunaFrom As String
		Dim ColunaJoin As JoinCondition
		If FromJoinClause Is Nothing Then
			' 1) Entity.Campo1 = Tabela.Campo2
			ColunaFrom = ColumnParameter.Name.Replace("@", "")
		Else
			' 1) Tabela1.Campo1 = Tabela2.Campo2
			ColunaFrom = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
		End If

		' An existing condition is returned as it is, so the Operand argument only takes effect
		' the first time a key is added.
		If Me._joinparameter.JoinConditions.ContainsKey(ColunaFrom) Then
			ColunaJoin = Me._joinparameter.JoinConditions(ColunaFrom)
		Else
			' The last argument is Nothing here, whereas the per-column tear-off properties pass
			' "MensBoleto". Conditions created through this method carry no table name.
			ColunaJoin = New JoinCondition(ColunaFrom, ColumnParameter, "", Operand, False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(ColunaJoin)
		End If
		Return ColunaJoin

	End Function

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' The JoinsProxy is created and handed to Query.SetJoins only on the first read. Later reads
    ''' return the same proxy without calling SetJoins again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Keeps the inherited list of joins and adds an indexer by alias that returns JoinClause
    ''' wrappers.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter
        ''' <summary>
        ''' Each lookup returns a new JoinClause, so its cached per-column fields and TearOff do not
        ''' carry over from one lookup to the next. The conditions themselves live in the shared
        ''' JoinParameter and do persist. An alias that is not in the list gives Nothing, which
        ''' callers must check for before use.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Stays Nothing until Joins is first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
#End Region

#Region "Validação"
    Private Sub ValidaDados(ByVal objMensBoletoInfo As MensBoletoInfo)
        Try
            ValidaDadosNotNull(objMensBoletoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(ByVal Banco_mbl As Short, ByVal Empresa_mbl As Short, ByVal NumMens_mbl As Byte, ByVal Tipo_mbl As Byte)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objMensBoletoInfo As MensBoletoInfo)
        Dim camposNotNull As String = ""

        Try
            If camposNotNull <> "" Then
                Throw (New ExceptionValoresInvalidos("", camposNotNull))
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Métodos"
    ''' <summary>
    ''' Adds a blank row through the base class and does no copying from an info object.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Either updates the loaded row that has the same primary key or appends a new row, then
    ''' copies every column from the info into the current row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objMensBoletoInfo As MensBoletoInfo)
        Try
            ValidaDados(objMensBoletoInfo)
            ' With no rows loaded there is nothing to search, so a new row is added directly.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objMensBoletoInfo)
                ' After FindByPrimaryKey, EOF is taken to mean that no loaded row has this key.
                ' Otherwise the found row stays current and the assignments below overwrite it in
                ' place.
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' The assignments go through the typed properties, so they write to whichever row is
            ' current after the branch above.
            Me.Empresa_mbl = objMensBoletoInfo.Empresa_mbl

            Me.Banco_mbl = objMensBoletoInfo.Banco_mbl

            ' Only Mensagem_mbl and ComPerson_mbl are checked for null on the info. For those two,
            ' a null in the info becomes a column null rather than a copied value, and every other
            ' column is copied unconditionally.
            If objMensBoletoInfo.IsColumnNull(objMensBoletoInfo.ColumnNames().Mensagem_mbl) Then
                MyBase.SetColumnNull(objMensBoletoInfo.ColumnNames().Mensagem_mbl)
            Else
                Me.Mensagem_mbl = objMensBoletoInfo.Mensagem_mbl
            End If

            If objMensBoletoInfo.IsColumnNull(objMensBoletoInfo.ColumnNames().ComPerson_mbl) Then
                MyBase.SetColumnNull(objMensBoletoInfo.ColumnNames().ComPerson_mbl)
            Else
                Me.ComPerson_mbl = objMensBoletoInfo.ComPerson_mbl
            End If

            Me.NumMens_mbl = objMensBoletoInfo.NumMens_mbl

            Me.Padrao_mbl = objMensBoletoInfo.Padrao_mbl

            Me.Tipo_mbl = objMensBoletoInfo.Tipo_mbl
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs ValidaDados first, and any exception it raises stops the base insert from being called.
    ''' </summary>
    Public Sub Insert(ByVal objMensBoletoInfo As MensBoletoInfo)
        Try
            ValidaDados(objMensBoletoInfo)
            MyBase.Insert(objMensBoletoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: ValidaDados runs first, then the info is passed to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objMensBoletoInfo As MensBoletoInfo)
        Try
            ValidaDados(objMensBoletoInfo)
            MyBase.Alter(objMensBoletoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info with only the four key columns set and delegates to the overload below. The
    ''' non-key columns of that info are left unset.
    ''' </summary>
    Public Sub Delete(ByVal Banco_mbl As Short, ByVal Empresa_mbl As Short, ByVal NumMens_mbl As Byte, ByVal Tipo_mbl As Byte)
        Try
            ValidaDELETE(Banco_mbl, Empresa_mbl, NumMens_mbl, Tipo_mbl)
            Dim objMensBoletoInfo As New MensBoletoInfo

            objMensBoletoInfo.Empresa_mbl = Empresa_mbl
            objMensBoletoInfo.Banco_mbl = Banco_mbl
            objMensBoletoInfo.NumMens_mbl = NumMens_mbl
            objMensBoletoInfo.Tipo_mbl = Tipo_mbl
            Delete(objMensBoletoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class first, then removes the matching row from the rows already
    ''' loaded in this entity so that they match the delete.
    ''' </summary>
    Public Sub Delete(ByVal objMensBoletoInfo As MensBoletoInfo)
        Dim instance As New MensBoleto
        Try
            ValidaDELETE(objMensBoletoInfo.Banco_mbl, objMensBoletoInfo.Empresa_mbl, objMensBoletoInfo.NumMens_mbl, objMensBoletoInfo.Tipo_mbl)
            MyBase.Delete(objMensBoletoInfo)
            ' With no rows loaded there is no local copy to remove, so only the base delete runs.
            If MyBase.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor and may change the filter, so the current
                ' position and filter are stored here and restored once the local row has been
                ' handled.
                MyBase.ArmazenarPosicaoEFiltro()
                ' The key-only info means the search depends only on the four key columns,
                ' whatever else the caller's info holds.
                Dim newMensBoletoInfo As New MensBoletoInfo
                newMensBoletoInfo.Empresa_mbl = objMensBoletoInfo.Empresa_mbl
                newMensBoletoInfo.Banco_mbl = objMensBoletoInfo.Banco_mbl
                newMensBoletoInfo.NumMens_mbl = objMensBoletoInfo.NumMens_mbl
                newMensBoletoInfo.Tipo_mbl = objMensBoletoInfo.Tipo_mbl
                MyBase.FindByPrimaryKey(newMensBoletoInfo)
                If Not Me.DefaultView.EOF Then
                    ' Both the delete and the AcceptChanges call are limited to the current row by
                    ' adAffectCurrent, which leaves the pending state of other loaded rows as it
                    ' was.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As MensBoletoInfo
        Dim objMensBoletoInfo As New MensBoletoInfo
        ' Fields are read only when neither BOF nor EOF is true, that is, when there is a current
        ' row. Otherwise an info with no values set is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objMensBoletoInfo.Empresa_mbl = Me.Empresa_mbl
            objMensBoletoInfo.Banco_mbl = Me.Banco_mbl

            If Not MyBase.IsColumnNull("Mensagem_mbl") Then
                objMensBoletoInfo.Mensagem_mbl = Me.Mensagem_mbl
            End If

            If Not MyBase.IsColumnNull("ComPerson_mbl") Then
                objMensBoletoInfo.ComPerson_mbl = Me.ComPerson_mbl
            End If
            objMensBoletoInfo.NumMens_mbl = Me.NumMens_mbl
            objMensBoletoInfo.Padrao_mbl = Me.Padrao_mbl
            objMensBoletoInfo.Tipo_mbl = Me.Tipo_mbl
        End If
        Return objMensBoletoInfo
    End Function

#End Region		

	''' <summary>
	''' Loads every row of the table, passing Nothing as the parameter list because the statement
	''' has no parameters.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim parameters As ListDictionary = Nothing
	
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)	
	End Function

	''' <summary>
	''' Loads the single row that matches the four key columns. Each Parameter object is the key of
	''' a ListDictionary entry whose value is the argument.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey( ByVal Banco_mbl As Short _
	, ByVal Empresa_mbl As Short _
	, ByVal NumMens_mbl As Byte _
	, ByVal Tipo_mbl As Byte _
)  As Boolean
		Dim Where As New ListDictionary
Dim whereSql As String = ""		
		Where.Add(Parameters.Empresa_mbl,Empresa_mbl)
		Where.Add(Parameters.Banco_mbl,Banco_mbl)
		Where.Add(Parameters.NumMens_mbl,NumMens_mbl)
		Where.Add(Parameters.Tipo_mbl,Tipo_mbl)
		' The command text starts with the text CriaDeclaracaoParametros builds from the parameter
		' dictionary. The SELECT statement is appended after it, with the WHERE condition coming
		' from GetWherePrimaryKey.
		whereSql = UAUADODBUtil.CriaDeclaracaoParametros(Where)
		whereSql &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " 
		
		whereSql &= MyBase.GetWherePrimaryKey()

		' The same dictionary is passed to LoadFromSql as the parameter values, so the declared
		' parameters and the supplied values come from a single source.
		Return MyBase.LoadFromSql(whereSql, Where, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Creates the COM-visible wrapper on first call and returns the same instance afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As MensBoletoColumnNames
		If myMensBoletoColumnNames Is Nothing Then 
		    myMensBoletoColumnNames = New MensBoletoColumnNames
		End If

		Return myMensBoletoColumnNames
	End Function
Private myMensBoletoColumnNames As MensBoletoColumnNames

''' <summary>
''' ColumnNames is marked ComVisible(False) and holds only constants, so COM callers read the same
''' column names through the instance properties of this class.
''' </summary>
<ComClass()> Public Class MensBoletoColumnNames

	Public ReadOnly Property Empresa_mbl() As String
		Get
			Return MensBoleto.ColumnNames.Empresa_mbl
		End Get        
	End Property

	Public ReadOnly Property Banco_mbl() As String
		Get
			Return MensBoleto.ColumnNames.Banco_mbl
		End Get        
	End Property

	Public ReadOnly Property Mensagem_mbl() As String
		Get
			Return MensBoleto.ColumnNames.Mensagem_mbl
		End Get        
	End Property

	Public ReadOnly Property ComPerson_mbl() As String
		Get
			Return MensBoleto.ColumnNames.ComPerson_mbl
		End Get        
	End Property

	Public ReadOnly Property NumMens_mbl() As String
		Get
			Return MensBoleto.ColumnNames.NumMens_mbl
		End Get        
	End Property

	Public ReadOnly Property Padrao_mbl() As String
		Get
			Return MensBoleto.ColumnNames.Padrao_mbl
		End Get        
	End Property

	Public ReadOnly Property Tipo_mbl() As String
		Get
			Return MensBoleto.ColumnNames.Tipo_mbl
		End Get        
	End Property

End Class

''' <summary>
''' Each constant equals both the column name and the matching parameter name without its "@".
''' AddJoinCondition relies on this when it strips "@" to build keys that match the tear-off keys.
''' </summary>
<ComVisible(False)> Public Class ColumnNames
		Public Const Empresa_mbl As String = "Empresa_mbl"
		Public Const Banco_mbl As String = "Banco_mbl"
		Public Const Mensagem_mbl As String = "Mensagem_mbl"
		Public Const ComPerson_mbl As String = "ComPerson_mbl"
		Public Const NumMens_mbl As String = "NumMens_mbl"
		Public Const Padrao_mbl As String = "Padrao_mbl"
		Public Const Tipo_mbl As String = "Tipo_mbl"
End Class

''' <summary>
''' Holds one Field slot per column. Each typed property passes its slot to GetField together with
''' the column name.
''' </summary>
Private Class MyFields
	Private _Empresa_mbl As Field
	Private _Banco_mbl As Field
	Private _Mensagem_mbl As Field
	Private _ComPerson_mbl As Field
	Private _NumMens_mbl As Field
	Private _Padrao_mbl As Field
	Private _Tipo_mbl As Field
	Public Property Empresa_mbl() As Field
		Get
			Return _Empresa_mbl
		End Get

		Set(ByVal value As Field)
			_Empresa_mbl = value
		End Set
	End Property
	Public Property Banco_mbl() As Field
		Get
			Return _Banco_mbl
		End Get

		Set(ByVal value As Field)
			_Banco_mbl = value
		End Set
	End Property
	Public Property Mensagem_mbl() As Field
		Get
			Return _Mensagem_mbl
		End Get

		Set(ByVal value As Field)
			_Mensagem_mbl = value
		End Set
	End Property
	Public Property ComPerson_mbl() As Field
		Get
			Return _ComPerson_mbl
		End Get

		Set(ByVal value As Field)
			_ComPerson_mbl = value
		End Set
	End Property
	Public Property NumMens_mbl() As Field
		Get
			Return _NumMens_mbl
		End Get

		Set(ByVal value As Field)
			_NumMens_mbl = value
		End Set
	End Property
	Public Property Padrao_mbl() As Field
		Get
			Return _Padrao_mbl
		End Get

		Set(ByVal value As Field)
			_Padrao_mbl = value
		End Set
	End Property
	Public Property Tipo_mbl() As Field
		Get
			Return _Tipo_mbl
		End Get

		Set(ByVal value As Field)
			_Tipo_mbl = value
		End Set
	End Property
End Class

''' <summary>
''' One MyFields instance per entity, shared by all the typed and s_ properties.
''' </summary>
Private fields As New MyFields()

#Region "Get Set Properties"
''' <summary>
''' The typed properties read and write the current row through GetField and the base Get/Set
''' methods for each type. Empresa_mbl and Banco_mbl are Short to match their SmallInt parameters,
''' the TinyInt columns are Byte, and Mensagem_mbl is String.
''' </summary>
Public Overridable Property Empresa_mbl() As Short
	Get
		Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_mbl, "Empresa_mbl"))
	End Get
	Set(ByVal Value As Short)  
		MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_mbl, "Empresa_mbl"), Value)       
	End Set
End Property

Public Overridable Property Banco_mbl() As Short
	Get
		Return MyBase.GetShort(MyBase.GetField(Me.fields.Banco_mbl, "Banco_mbl"))
	End Get
	Set(ByVal Value As Short)  
		MyBase.SetShort(MyBase.GetField(Me.fields.Banco_mbl, "Banco_mbl"), Value)       
	End Set
End Property

Public Overridable Property Mensagem_mbl() As String
	Get
		Return MyBase.GetString(MyBase.GetField(Me.fields.Mensagem_mbl, "Mensagem_mbl"))
	End Get
	Set(ByVal Value As String)  
		MyBase.SetString(MyBase.GetField(Me.fields.Mensagem_mbl, "Mensagem_mbl"), Value)       
	End Set
End Property

Public Overridable Property ComPerson_mbl() As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(Me.fields.ComPerson_mbl, "ComPerson_mbl"))
	End Get
	Set(ByVal Value As Byte)  
		MyBase.SetByte(MyBase.GetField(Me.fields.ComPerson_mbl, "ComPerson_mbl"), Value)       
	End Set
End Property

Public Overridable Property NumMens_mbl() As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(Me.fields.NumMens_mbl, "NumMens_mbl"))
	End Get
	Set(ByVal Value As Byte)  
		MyBase.SetByte(MyBase.GetField(Me.fields.NumMens_mbl, "NumMens_mbl"), Value)       
	End Set
End Property

Public Overridable Property Padrao_mbl() As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(Me.fields.Padrao_mbl, "Padrao_mbl"))
	End Get
	Set(ByVal Value As Byte)  
		MyBase.SetByte(MyBase.GetField(Me.fields.Padrao_mbl, "Padrao_mbl"), Value)       
	End Set
End Property

Public Overridable Property Tipo_mbl() As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_mbl, "Tipo_mbl"))
	End Get
	Set(ByVal Value As Byte)  
		MyBase.SetByte(MyBase.GetField(Me.fields.Tipo_mbl, "Tipo_mbl"), Value)       
	End Set
End Property


#End Region	

#Region "String Properties"    

#Region "s_Empresa_mbl"
	''' <summary>
	''' Converts between the column and text. A null column reads as String.Empty and String.Empty
	''' writes a null, so "" and null are the same here. For example, assigning "" sets Empresa_mbl
	''' to null, and reading it back gives "".
	''' </summary>
	Public Overridable Property s_Empresa_mbl() As String
		Get
			If Me.IsColumnNull(MensBoleto.ColumnNames.Empresa_mbl) Then
				Return String.Empty		
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_mbl, "Empresa_mbl"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(MensBoleto.ColumnNames.Empresa_mbl)
			Else
				' A non-empty value is converted by SetShortAsString and then assigned through the
				' typed Empresa_mbl property, so it takes the same write path as a direct
				' assignment.
				Me.Empresa_mbl = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
#End Region	

#Region "s_Banco_mbl"
	Public Overridable Property s_Banco_mbl() As String
		Get
			If Me.IsColumnNull(MensBoleto.ColumnNames.Banco_mbl) Then
				Return String.Empty		
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Banco_mbl, "Banco_mbl"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(MensBoleto.ColumnNames.Banco_mbl)
			Else
				Me.Banco_mbl = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
#End Region	

#Region "s_Mensagem_mbl"
	Public Overridable Property s_Mensagem_mbl() As String
		Get
			If Me.IsColumnNull(MensBoleto.ColumnNames.Mensagem_mbl) Then
				Return String.Empty		
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Mensagem_mbl, "Mensagem_mbl"))
			End If
		End Get
		Set(ByVal Value As String)
			' Because "" is turned into a null, an empty string can never be stored in
			' Mensagem_mbl through this property. Only the typed Mensagem_mbl property can write
			' one.
			If String.Empty = value Then
				MyBase.SetColumnNull(MensBoleto.ColumnNames.Mensagem_mbl)
			Else
				Me.Mensagem_mbl = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
#End Region	

#Region "s_ComPerson_mbl"
	Public Overridable Property s_ComPerson_mbl() As String
		Get
			If Me.IsColumnNull(MensBoleto.ColumnNames.ComPerson_mbl) Then
				Return String.Empty		
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.ComPerson_mbl, "ComPerson_mbl"))
			End If
		End Get
		Set(ByVal Value As String)
			' The TinyInt columns follow the same rule through SetByteAsString, so a value has to
			' convert to a Byte (0 to 255) to be assigned.
			If String.Empty = value Then
				MyBase.SetColumnNull(MensBoleto.ColumnNames.ComPerson_mbl)
			Else
				Me.ComPerson_mbl = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
#End Region	

#Region "s_NumMens_mbl"
	Public Overridable Property s_NumMens_mbl() As String
		Get
			If Me.IsColumnNull(MensBoleto.ColumnNames.NumMens_mbl) Then
				Return String.Empty		
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.NumMens_mbl, "NumMens_mbl"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(MensBoleto.ColumnNames.NumMens_mbl)
			Else
				Me.NumMens_mbl = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
#End Region	

#Region "s_Padrao_mbl"
	Public Overridable Property s_Padrao_mbl() As String
		Get
			If Me.IsColumnNull(MensBoleto.ColumnNames.Padrao_mbl) Then
				Return String.Empty		
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Padrao_mbl, "Padrao_mbl"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(MensBoleto.ColumnNames.Padrao_mbl)
			Else
				Me.Padrao_mbl = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
#End Region	

#Region "s_Tipo_mbl"
	Public Overridable Property s_Tipo_mbl() As String
		Get
			If Me.IsColumnNull(MensBoleto.ColumnNames.Tipo_mbl) Then
				Return String.Empty		
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tipo_mbl, "Tipo_mbl"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(MensBoleto.ColumnNames.Tipo_mbl)
			Else
				Me.Tipo_mbl = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
#End Region	


#End Region	
	''' <summary>
	''' Each property builds a new Parameter on every read, so every command and dictionary that
	''' uses them gets its own objects. The size is 800 for the VarChar message column and 0 for the
	''' fixed-size numeric columns.
	''' </summary>
	<ComVisible(False)> Public Class Parameters 
		
		Public Shared ReadOnly Property Empresa_mbl() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_mbl", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Banco_mbl() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Banco_mbl", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Mensagem_mbl() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Mensagem_mbl", SqlDbType.VarChar, 800)
			End Get
		End Property
		
		Public Shared ReadOnly Property ComPerson_mbl() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ComPerson_mbl", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumMens_mbl() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumMens_mbl", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Padrao_mbl() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Padrao_mbl", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Tipo_mbl() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_mbl", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
	End Class

''' <summary>
''' Builds a positional INSERT naming all seven columns. Column names and "?" placeholders come from
''' the same loop over cmd.Parameters, so their order always matches the order in which
''' CreateParameters appended the parameters.
''' </summary>
Protected Overrides Function GetInsertCommand() As Command
	Dim cmd As New CommandClass
	Dim InsertIntoSQL As New System.Text.StringBuilder
	Dim InsertValue As New System.Text.StringBuilder
	cmd.CommandType = CommandTypeEnum.adCmdText

	Me.CreateParameters(cmd)

	For Each param As Parameter In cmd.Parameters
		InsertIntoSQL.Append("[")
		InsertIntoSQL.Append(param.Name.Replace("@", ""))
		InsertIntoSQL.Append("],")
		InsertValue.Append("?,")
	Next

	' ToString(0, Length - 1) drops the trailing comma. For example, seven parameters give
	' "?,?,?,?,?,?,?," and the value list becomes "?,?,?,?,?,?,?". This trimming depends on at
	' least one parameter having been appended.
	cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, InsertIntoSQL.ToString(0, InsertIntoSQL.Length - 1), InsertValue.ToString(0, InsertValue.Length - 1))

	Return cmd
End Function

''' <summary>
''' Appends all seven parameters, like the insert command, and leaves the UPDATE text to
''' GetSQLUpdate, which receives that parameter collection.
''' </summary>
Protected Overrides Function GetUpdateCommand() As Command
	Dim cmd As New CommandClass
	cmd.CommandType = CommandTypeEnum.adCmdText
	CreateParameters(cmd)
	cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
	Return cmd
End Function

''' <summary>
''' Only the four key parameters are appended, in the order Empresa, Banco, NumMens and Tipo. The
''' WHERE text comes from GetWherePrimaryKey, after the text that CriaDeclaracaoParametros builds
''' from the command.
''' </summary>
Protected Overrides Function GetDeleteCommand() As Command
 	Dim sqlWhere As New System.Text.StringBuilder
	Dim cmd As New CommandClass
	cmd.CommandType = CommandTypeEnum.adCmdText
	cmd.Parameters.Append(Parameters.Empresa_mbl)
	cmd.Parameters.Append(Parameters.Banco_mbl)
	cmd.Parameters.Append(Parameters.NumMens_mbl)
	cmd.Parameters.Append(Parameters.Tipo_mbl)
	cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
	 cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " & MyBase.GetWherePrimaryKey()
	

	Return cmd
End Function

	''' <summary>
	''' The order of appends here sets the column order of the INSERT statement and of its
	''' placeholders, and the order of the parameters passed to GetSQLUpdate.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.Empresa_mbl)
		cmd.Parameters.Append(Parameters.Banco_mbl)
		cmd.Parameters.Append(Parameters.Mensagem_mbl)
		cmd.Parameters.Append(Parameters.ComPerson_mbl)
		cmd.Parameters.Append(Parameters.NumMens_mbl)
		cmd.Parameters.Append(Parameters.Padrao_mbl)
		cmd.Parameters.Append(Parameters.Tipo_mbl)
	End Sub

	''' <summary>
	''' The four key columns: Mensagem_mbl, ComPerson_mbl and Padrao_mbl are not part of the key.
	''' This matches the arguments that Delete and LoadByPrimaryKey take.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Banco_mbl","Empresa_mbl","NumMens_mbl","Tipo_mbl"}
	End Function

''' <summary>
''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. With RowCount 3,
''' Index 1 makes one MoveNext and lands on the second row. Index 0 or any negative value stays on
''' the first row. Index 3 or more makes two MoveNext calls and leaves the cursor on the last row.
''' </summary>
Public Sub Item(ByVal Index As Integer)
    ' With no rows loaded, any Index of 0 or more takes this branch, the loop from 0 To -2 never
    ' runs, and only Rewind is called.
    If Index >= Me.RowCount Then
        Me.Rewind()
        For i As Integer = 0 To Me.RowCount - 2
            Me.MoveNext()
        Next

    ElseIf Index <= 0 Then
        Me.Rewind()
    Else
        Me.Rewind()
        For i As Integer = 0 To Index - 1
            Me.MoveNext()
        Next
    End If
End Sub

End Class
