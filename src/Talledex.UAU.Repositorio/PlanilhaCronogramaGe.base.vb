' Maps the PlanilhaCronogramaGe table and its eight columns onto an entity built on
' SqlClientEntity, with seven of those columns forming the key. Typed properties and their s_
' string twins read and write the current row through GetField. The nested WhereClause,
' AggregateClause and JoinClause objects create parameter objects on demand and register them with
' the entity's Query, so the filters, aggregates and joins they describe exist only once those
' properties have been touched. Insert, update and delete commands are built as ADODB text
' commands from the shared Parameters factory. The Info-based AddNew and Delete methods also bring
' the rows already loaded into line with the change.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text

Imports System
Imports System.Reflection

Imports Microsoft.VisualBasic

	
''' <summary>
''' Generated base for the table entity. Everything that names the table goes through QuerySource:
''' SQL text, where-parameter registration and the table argument of join conditions. Changing the
''' string set in the constructor therefore retargets all of them together.
''' </summary>
Public MustInherit Class _PlanilhaCronogramaGe
    Inherits SqlClientEntity

    Public Sub New()
        ' Must be set before any clause or command is built, because the tear-offs and the
        ' Get*Command methods read QuerySource when they run rather than caching it.
        Me.QuerySource = "PlanilhaCronogramaGe"
    End Sub

    ''' <summary>
    ''' The parameterless override only forwards to the base. It sits beside the Overloads
    ''' AddNew(info) below, so callers can still add an empty row without validation.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Each column property hands out one WhereParameter per column and keeps it until
    ''' WhereClauseReset. Setting a value on the returned object therefore edits the condition
    ''' already registered with the query instead of adding another one.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Unlike the cached properties of WhereClause, every property here builds and registers a
        ''' brand-new WhereParameter on each read. Reading TearOff.Obra_plm twice adds two equality
        ''' conditions on Obra_plm to the query.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_plm() As WhereParameter
                Get
                    ' The column name and a fresh typed parameter from Parameters are paired with
                    ' Equal as the default operand. The nested class can reach the outer clause's
                    ' private _entity, which links it to the entity's Query.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_plm, Parameters.Empresa_plm, WhereParameter.Operand.Equal)
                    ' Registration happens here, at the moment of access, under the table name
                    ' from QuerySource. No separate "add" call exists, so merely reading the
                    ' property changes the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_plm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_plm, Parameters.Obra_plm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumOrca_plm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumOrca_plm, Parameters.NumOrca_plm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Serv_plm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_plm, Parameters.Serv_plm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_plm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_plm, Parameters.Item_plm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Periodo_plm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Periodo_plm, Parameters.Periodo_plm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_plm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_plm, Parameters.Qtde_plm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumGe_plm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumGe_plm, Parameters.NumGe_plm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' The first read goes through TearOff and caches the result. Later reads return that same
        ''' object and register nothing new, which keeps one condition per column until the cache is
        ''' cleared.
        ''' </summary>
        Public ReadOnly Property Empresa_plm() As WhereParameter 
            Get
                If Me._Empresa_plm_W Is Nothing Then
                    Me._Empresa_plm_W = TearOff.Empresa_plm
                End If
                Return Me._Empresa_plm_W
            End Get
        End Property

        Public ReadOnly Property Obra_plm() As WhereParameter 
            Get
                If Me._Obra_plm_W Is Nothing Then
                    Me._Obra_plm_W = TearOff.Obra_plm
                End If
                Return Me._Obra_plm_W
            End Get
        End Property

        Public ReadOnly Property NumOrca_plm() As WhereParameter 
            Get
                If Me._NumOrca_plm_W Is Nothing Then
                    Me._NumOrca_plm_W = TearOff.NumOrca_plm
                End If
                Return Me._NumOrca_plm_W
            End Get
        End Property

        Public ReadOnly Property Serv_plm() As WhereParameter 
            Get
                If Me._Serv_plm_W Is Nothing Then
                    Me._Serv_plm_W = TearOff.Serv_plm
                End If
                Return Me._Serv_plm_W
            End Get
        End Property

        Public ReadOnly Property Item_plm() As WhereParameter 
            Get
                If Me._Item_plm_W Is Nothing Then
                    Me._Item_plm_W = TearOff.Item_plm
                End If
                Return Me._Item_plm_W
            End Get
        End Property

        Public ReadOnly Property Periodo_plm() As WhereParameter 
            Get
                If Me._Periodo_plm_W Is Nothing Then
                    Me._Periodo_plm_W = TearOff.Periodo_plm
                End If
                Return Me._Periodo_plm_W
            End Get
        End Property

        Public ReadOnly Property Qtde_plm() As WhereParameter 
            Get
                If Me._Qtde_plm_W Is Nothing Then
                    Me._Qtde_plm_W = TearOff.Qtde_plm
                End If
                Return Me._Qtde_plm_W
            End Get
        End Property

        Public ReadOnly Property NumGe_plm() As WhereParameter 
            Get
                If Me._NumGe_plm_W Is Nothing Then
                    Me._NumGe_plm_W = TearOff.NumGe_plm
                End If
                Return Me._NumGe_plm_W
            End Get
        End Property

        ''' <summary>
        ''' These caches and the query's own list of where parameters must be cleared together.
        ''' Otherwise a cached object would point at a condition the query no longer holds.
        ''' </summary>
        Private _Empresa_plm_W As WhereParameter = Nothing
        Private _Obra_plm_W As WhereParameter = Nothing
        Private _NumOrca_plm_W As WhereParameter = Nothing
        Private _Serv_plm_W As WhereParameter = Nothing
        Private _Item_plm_W As WhereParameter = Nothing
        Private _Periodo_plm_W As WhereParameter = Nothing
        Private _Qtde_plm_W As WhereParameter = Nothing
        Private _NumGe_plm_W As WhereParameter = Nothing

        ''' <summary>
        ''' Drops every cached column parameter and then empties the query's where list. After this
        ''' call the next property read registers a fresh condition, for example Where.Obra_plm
        ''' creates and adds a new WhereParameter again.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Empresa_plm_W = Nothing
        _Obra_plm_W = Nothing
        _NumOrca_plm_W = Nothing
        _Serv_plm_W = Nothing
        _Item_plm_W = Nothing
        _Periodo_plm_W = Nothing
        _Qtde_plm_W = Nothing
        _NumGe_plm_W = Nothing
            ' Flushing the query comes after the field reset. Both are needed: clearing only the
            ' fields would leave old conditions in the query, and flushing only the query would
            ' leave cached objects that are no longer registered.
            Me._entity.Query.FlushWhereParameters()

        End Sub
	
		''' <summary>
		''' The entity whose Query receives every parameter created through this clause. It is
		''' supplied once by the entity's Where property.
		''' </summary>
		Private _entity As BusinessEntity

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
        ''' <summary>
        ''' Created once per clause and reused, so all column tear-offs share the same back
        ''' reference to this clause and through it to _entity.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Dim _tearOff As TearOffWhereParameter
	End Class

    ''' <summary>
    ''' Mirrors WhereClause for aggregates. Each column property caches one AggregateParameter
    ''' created through TearOffAggregateParameter until AggregateClauseReset runs.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public ReadOnly Property Empresa_plm() As AggregateParameter 
            Get
                If Me._Empresa_plm_W Is Nothing Then
                    Me._Empresa_plm_W = TearOff.Empresa_plm
                End If
                Return Me._Empresa_plm_W
            End Get
        End Property

        Public ReadOnly Property Obra_plm() As AggregateParameter 
            Get
                If Me._Obra_plm_W Is Nothing Then
                    Me._Obra_plm_W = TearOff.Obra_plm
                End If
                Return Me._Obra_plm_W
            End Get
        End Property

        Public ReadOnly Property NumOrca_plm() As AggregateParameter 
            Get
                If Me._NumOrca_plm_W Is Nothing Then
                    Me._NumOrca_plm_W = TearOff.NumOrca_plm
                End If
                Return Me._NumOrca_plm_W
            End Get
        End Property

        Public ReadOnly Property Serv_plm() As AggregateParameter 
            Get
                If Me._Serv_plm_W Is Nothing Then
                    Me._Serv_plm_W = TearOff.Serv_plm
                End If
                Return Me._Serv_plm_W
            End Get
        End Property

        Public ReadOnly Property Item_plm() As AggregateParameter 
            Get
                If Me._Item_plm_W Is Nothing Then
                    Me._Item_plm_W = TearOff.Item_plm
                End If
                Return Me._Item_plm_W
            End Get
        End Property

        Public ReadOnly Property Periodo_plm() As AggregateParameter 
            Get
                If Me._Periodo_plm_W Is Nothing Then
                    Me._Periodo_plm_W = TearOff.Periodo_plm
                End If
                Return Me._Periodo_plm_W
            End Get
        End Property

        Public ReadOnly Property Qtde_plm() As AggregateParameter 
            Get
                If Me._Qtde_plm_W Is Nothing Then
                    Me._Qtde_plm_W = TearOff.Qtde_plm
                End If
                Return Me._Qtde_plm_W
            End Get
        End Property

        Public ReadOnly Property NumGe_plm() As AggregateParameter 
            Get
                If Me._NumGe_plm_W Is Nothing Then
                    Me._NumGe_plm_W = TearOff.NumGe_plm
                End If
                Return Me._NumGe_plm_W
            End Get
        End Property


#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Every read builds a new AggregateParameter and appends it to the query's aggregate list.
		''' A direct tear-off read repeated twice yields two aggregate entries for the same column.
		''' </summary>
		<ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

            Public ReadOnly Property Empresa_plm() As AggregateParameter
                Get
                    ' An aggregate parameter carries only the column name and its typed parameter;
                    ' no operand is involved. It is added without the table name, unlike the where
                    ' registration.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_plm, Parameters.Empresa_plm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_plm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_plm, Parameters.Obra_plm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumOrca_plm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumOrca_plm, Parameters.NumOrca_plm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Serv_plm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serv_plm, Parameters.Serv_plm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_plm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_plm, Parameters.Item_plm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Periodo_plm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Periodo_plm, Parameters.Periodo_plm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_plm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_plm, Parameters.Qtde_plm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumGe_plm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumGe_plm, Parameters.NumGe_plm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


			Private _clause as AggregateClause
		End Class
#End Region	

		''' <summary>
		''' Lazily built and kept for the life of the clause, so the cached column properties above
		''' always call through the same tear-off instance.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _Empresa_plm_W As AggregateParameter = Nothing
		Private _Obra_plm_W As AggregateParameter = Nothing
		Private _NumOrca_plm_W As AggregateParameter = Nothing
		Private _Serv_plm_W As AggregateParameter = Nothing
		Private _Item_plm_W As AggregateParameter = Nothing
		Private _Periodo_plm_W As AggregateParameter = Nothing
		Private _Qtde_plm_W As AggregateParameter = Nothing
		Private _NumGe_plm_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the eight cached aggregate parameters, then flushes the query's aggregate list so
		''' the two stay in step. The next read of Aggregate.Qtde_plm registers a new parameter.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_plm_W = Nothing
		_Obra_plm_W = Nothing
		_NumOrca_plm_W = Nothing
		_Serv_plm_W = Nothing
		_Item_plm_W = Nothing
		_Periodo_plm_W = Nothing
		_Qtde_plm_W = Nothing
		_NumGe_plm_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Target entity for aggregate registration, assigned once in the constructor by the
		''' entity's Aggregate property.
		''' </summary>
		Private _entity As BusinessEntity

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub		
		Private _tearOff As TearOffAggregateParameter
    End Class

#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Wraps one JoinParameter, which holds a dictionary of join conditions keyed by column text.
    ''' The column properties, the tear-off and AddJoinCondition all read and write that one
    ''' dictionary, so a key added by one of them is seen by the others.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

#Region "TearOff's"
		''' <summary>
		''' Takes the JoinParameter directly rather than the JoinClause. Its properties therefore
		''' work against the shared JoinConditions dictionary and never touch the clause's cached
		''' fields.
		''' </summary>
		<ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Empresa_plm() As JoinCondition
				Get
					Dim where As JoinCondition
                    ' Looks up by the bare column name first. A column that already has a
                    ' condition gets that same object back, so repeated reads never add a
                    ' duplicate.
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_plm) Then
                        ' The new condition defaults to Equal, carries an empty string and Nothing
                        ' in the slots it does not use, and is tied to the table name as its last
                        ' argument. It is stored under ColumnNames.Empresa_plm.
                        where = New JoinCondition(ColumnNames.Empresa_plm, Parameters.Empresa_plm, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaCronogramaGe")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.Empresa_plm)
                    End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_plm() As JoinCondition
				Get
					Dim where As JoinCondition
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_plm) Then
                        where = New JoinCondition(ColumnNames.Obra_plm, Parameters.Obra_plm, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaCronogramaGe")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.Obra_plm)
                    End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumOrca_plm() As JoinCondition
				Get
					Dim where As JoinCondition
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.NumOrca_plm) Then
                        where = New JoinCondition(ColumnNames.NumOrca_plm, Parameters.NumOrca_plm, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaCronogramaGe")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.NumOrca_plm)
                    End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_plm() As JoinCondition
				Get
					Dim where As JoinCondition
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Serv_plm) Then
                        where = New JoinCondition(ColumnNames.Serv_plm, Parameters.Serv_plm, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaCronogramaGe")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.Serv_plm)
                    End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_plm() As JoinCondition
				Get
					Dim where As JoinCondition
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_plm) Then
                        where = New JoinCondition(ColumnNames.Item_plm, Parameters.Item_plm, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaCronogramaGe")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.Item_plm)
                    End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Periodo_plm() As JoinCondition
				Get
					Dim where As JoinCondition
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Periodo_plm) Then
                        where = New JoinCondition(ColumnNames.Periodo_plm, Parameters.Periodo_plm, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaCronogramaGe")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.Periodo_plm)
                    End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_plm() As JoinCondition
				Get
					Dim where As JoinCondition
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Qtde_plm) Then
                        where = New JoinCondition(ColumnNames.Qtde_plm, Parameters.Qtde_plm, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaCronogramaGe")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.Qtde_plm)
                    End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumGe_plm() As JoinCondition
				Get
					Dim where As JoinCondition
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.NumGe_plm) Then
                        where = New JoinCondition(ColumnNames.NumGe_plm, Parameters.NumGe_plm, "", WhereParameter.Operand.Equal, False, Nothing, "PlanilhaCronogramaGe")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.NumGe_plm)
                    End If
					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
#End Region	

		''' <summary>
		''' Caches the condition returned by the tear-off. Because the tear-off already returns the
		''' stored dictionary entry, the cache and the dictionary hold the same object until
		''' ClearJoinConditions resets both.
		''' </summary>
		Public ReadOnly Property Empresa_plm() As JoinCondition 
			Get
				If Me._Empresa_plm_J Is Nothing Then
					Me._Empresa_plm_J = TearOff.Empresa_plm
				End If
				Return Me._Empresa_plm_J
			End Get
		End Property

		Public ReadOnly Property Obra_plm() As JoinCondition 
			Get
				If Me._Obra_plm_J Is Nothing Then
					Me._Obra_plm_J = TearOff.Obra_plm
				End If
				Return Me._Obra_plm_J
			End Get
		End Property

		Public ReadOnly Property NumOrca_plm() As JoinCondition 
			Get
				If Me._NumOrca_plm_J Is Nothing Then
					Me._NumOrca_plm_J = TearOff.NumOrca_plm
				End If
				Return Me._NumOrca_plm_J
			End Get
		End Property

		Public ReadOnly Property Serv_plm() As JoinCondition 
			Get
				If Me._Serv_plm_J Is Nothing Then
					Me._Serv_plm_J = TearOff.Serv_plm
				End If
				Return Me._Serv_plm_J
			End Get
		End Property

		Public ReadOnly Property Item_plm() As JoinCondition 
			Get
				If Me._Item_plm_J Is Nothing Then
					Me._Item_plm_J = TearOff.Item_plm
				End If
				Return Me._Item_plm_J
			End Get
		End Property

		Public ReadOnly Property Periodo_plm() As JoinCondition 
			Get
				If Me._Periodo_plm_J Is Nothing Then
					Me._Periodo_plm_J = TearOff.Periodo_plm
				End If
				Return Me._Periodo_plm_J
			End Get
		End Property

		Public ReadOnly Property Qtde_plm() As JoinCondition 
			Get
				If Me._Qtde_plm_J Is Nothing Then
					Me._Qtde_plm_J = TearOff.Qtde_plm
				End If
				Return Me._Qtde_plm_J
			End Get
		End Property

		Public ReadOnly Property NumGe_plm() As JoinCondition 
			Get
				If Me._NumGe_plm_J Is Nothing Then
					Me._NumGe_plm_J = TearOff.NumGe_plm
				End If
				Return Me._NumGe_plm_J
			End Get
		End Property

		''' <summary>
		''' Cached join conditions, one per column. They are valid only while the JoinParameter
		''' dictionary still holds the same entries, which is why ClearJoinConditions empties both.
		''' </summary>
		Private _Empresa_plm_J As JoinCondition = Nothing
		Private _Obra_plm_J As JoinCondition = Nothing
		Private _NumOrca_plm_J As JoinCondition = Nothing
		Private _Serv_plm_J As JoinCondition = Nothing
		Private _Item_plm_J As JoinCondition = Nothing
		Private _Periodo_plm_J As JoinCondition = Nothing
		Private _Qtde_plm_J As JoinCondition = Nothing
		Private _NumGe_plm_J As JoinCondition = Nothing

        ''' <summary>
        ''' Forwards the column name to the joined-table result list of the wrapped JoinParameter.
        ''' Names are passed through exactly as given.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

		''' <summary>
		''' Empties the shared dictionary and the eight cached fields together. If only the
		''' dictionary were cleared, a cached property would keep returning a condition that is no
		''' longer part of the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_plm_J = Nothing
            Me._Obra_plm_J = Nothing
            Me._NumOrca_plm_J = Nothing
            Me._Serv_plm_J = Nothing
            Me._Item_plm_J = Nothing
            Me._Periodo_plm_J = Nothing
            Me._Qtde_plm_J = Nothing
            Me._NumGe_plm_J = Nothing
		End Sub

        ''' <summary>
        ''' Builds a condition whose key text depends on FromJoinClause, then reuses any condition
        ''' already stored under that key. The optional operand is applied only when a new condition
        ''' is created.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, _
                                         Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim columnName As String
            ' With no source clause, the key is the parameter name without "@". For example,
            ' Parameters.Obra_plm gives "Obra_plm", the same key the Obra_plm tear-off uses, so
            ' the two paths share one condition.
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause, the key is qualified by that clause's joined alias. For
                ' alias "g" and Parameters.Item_plm, columnName becomes "[g].[Item_plm]", which
                ' keeps it apart from the unqualified "Item_plm" entry.
                columnName = String.Format("[{0}].[{1}]", FromJoinClause._joinparameter.JoinedAlias, ColumnParameter.Name.Replace("@", ""))
            End If

            ' An existing key short-circuits here. A second call for the same column with a
            ' different Operand returns the first condition unchanged, and the new operand is
            ' ignored.
            If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
                Return Me._joinparameter.JoinConditions(columnName)
            End If

            ' Unlike the tear-off conditions, this one passes Nothing as the table argument. It is
            ' then added to the shared dictionary under columnName.
            Dim joincondition As New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)

            Me._joinparameter.AddJoinCondition(joincondition)

            Return joincondition
        End Function


		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Builds the tear-off from the wrapped JoinParameter on first use and keeps it for the
		''' clause's lifetime.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter
		Private _joinparameter As JoinParameter
    End Class
#End Region	


    ''' <summary>
    ''' Builds a positional INSERT from the eight parameters appended by CreateParameters, in the
    ''' same order for the column list and the placeholders, so each "?" lines up with its
    ''' parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim strDynamicSql As New StringBuilder
        Dim strParamSql As New StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        ' For each parameter the bracketed column name, with "@" removed, is written with a
        ' trailing comma, plus one "?," placeholder. Eight parameters yield eight columns and
        ' eight placeholders.
        For Each p As Parameter In cmd.Parameters
            strDynamicSql.Append("[")
            strDynamicSql.Append(p.Name.Replace("@", ""))
            strDynamicSql.Append("],")
            strParamSql.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the final comma from each list. This works because
        ' CreateParameters always supplies at least one parameter, so neither builder is empty.
        ' The result reads INSERT INTO [PlanilhaCronogramaGe] ([Empresa_plm],...,[NumGe_plm])
        ' VALUES (?,...,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strDynamicSql.ToString(0, strDynamicSql.Length - 1), strParamSql.ToString(0, strParamSql.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Appends the same eight parameters as the insert and lets GetSQLUpdate produce the SQL text
    ''' from that collection. The parameter order set by CreateParameters is therefore what the
    ''' update text works from.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Appends only the seven key parameters, leaving out Qtde_plm, prefixes their declarations and
    ''' then adds a DELETE filtered by the primary key.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strSql As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Append order follows the column declaration order, not the alphabetical order returned
        ' by GetPrimaryKeyFields.
        cmd.Parameters.Append(Parameters.Empresa_plm)
        cmd.Parameters.Append(Parameters.Obra_plm)
        cmd.Parameters.Append(Parameters.NumOrca_plm)
        cmd.Parameters.Append(Parameters.Serv_plm)
        cmd.Parameters.Append(Parameters.Item_plm)
        cmd.Parameters.Append(Parameters.Periodo_plm)
        cmd.Parameters.Append(Parameters.NumGe_plm)
        ' The declaration text produced from the parameter collection is placed before the DELETE.
        ' The append calls above must therefore all run before this line.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Shared by insert and update, so both commands always carry all eight columns in one order:
    ''' Empresa, Obra, NumOrca, Serv, Item, Periodo, Qtde, NumGe.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Empresa_plm)
        cmd.Parameters.Append(Parameters.Obra_plm)
        cmd.Parameters.Append(Parameters.NumOrca_plm)
        cmd.Parameters.Append(Parameters.Serv_plm)
        cmd.Parameters.Append(Parameters.Item_plm)
        cmd.Parameters.Append(Parameters.Periodo_plm)
        cmd.Parameters.Append(Parameters.Qtde_plm)
        cmd.Parameters.Append(Parameters.NumGe_plm)
    End Sub

    ''' <summary>
    ''' The seven key columns in alphabetical order. Qtde_plm is the only column outside the key.
    ''' Empresa_plm, Item_plm, NumGe_plm, NumOrca_plm, Obra_plm, Periodo_plm and Serv_plm together
    ''' identify a row.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_plm", "Item_plm", "NumGe_plm", "NumOrca_plm", "Obra_plm", "Periodo_plm", "Serv_plm"}
    End Function

    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward, so the cost grows with Index. Zero
    ''' or a negative Index stays on the first row. Index &gt;= RowCount steps RowCount - 1 times,
    ''' to the last row. Example: with 5 rows, Item(2) makes two moves and stops on the third row,
    ''' while Item(9) makes four moves.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

#Region "Parameters"
	
		''' <summary>
		''' Factory for typed ADODB parameters, one per column. Each property calls
		''' CriaADODBAParameter again on every access instead of returning a stored field.
		''' </summary>
		<ComVisible(false)> Public Class Parameters 
		
			Public Shared ReadOnly Property Empresa_plm As Parameter
				Get
					' SmallInt with size 0. The typed size argument is used only by the VarChar
					' columns below.
					Return UAUADODBUtil.CriaADODBAParameter("@Empresa_plm", SqlDbType.SmallInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Obra_plm As Parameter
				Get
					' Obra_plm is VarChar of length 5, Serv_plm 10 and Item_plm 50. These lengths
					' come from the parameter definitions here.
					Return UAUADODBUtil.CriaADODBAParameter("@Obra_plm", SqlDbType.VarChar, 5)
				End Get
			End Property

			Public Shared ReadOnly Property NumOrca_plm As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@NumOrca_plm", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Serv_plm As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Serv_plm", SqlDbType.VarChar, 10)
				End Get
			End Property

			Public Shared ReadOnly Property Item_plm As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Item_plm", SqlDbType.VarChar, 50)
				End Get
			End Property

			Public Shared ReadOnly Property Periodo_plm As Parameter
				Get
					Return UAUADODBUtil.CriaADODBAParameter("@Periodo_plm", SqlDbType.DateTime, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Qtde_plm As Parameter
				Get
					' The only parameter built from the ADODB DataTypeEnum rather than SqlDbType.
					' It is adDouble with 18 and 6 passed as extra arguments, which matches the
					' Double property Qtde_plm.
					Return UAUADODBUtil.CriaADODBAParameter("@Qtde_plm", DataTypeEnum.adDouble, 18, 6)
				End Get
			End Property

			Public Shared ReadOnly Property NumGe_plm As Parameter
				Get
					' BigInt parameter, matching the Long property NumGe_plm.
					Return UAUADODBUtil.CriaADODBAParameter("@NumGe_plm", SqlDbType.BigInt, 0)
				End Get
			End Property


		End Class
#End Region	

#Region "ColumnNames"

	''' <summary>
	''' COM-visible wrapper whose properties return the ColumnNames constants, giving COM callers
	''' the same strings that .NET code reads from the Const fields.
	''' </summary>
	<ComClass()> _
    Public class PlanilhaCronogramaGeColumnNames
		Public ReadOnly Property Empresa_plm() As String
			Get
				Return ColumnNames.Empresa_plm
			End Get
		End Property
		Public ReadOnly Property Obra_plm() As String
			Get
				Return ColumnNames.Obra_plm
			End Get
		End Property
		Public ReadOnly Property NumOrca_plm() As String
			Get
				Return ColumnNames.NumOrca_plm
			End Get
		End Property
		Public ReadOnly Property Serv_plm() As String
			Get
				Return ColumnNames.Serv_plm
			End Get
		End Property
		Public ReadOnly Property Item_plm() As String
			Get
				Return ColumnNames.Item_plm
			End Get
		End Property
		Public ReadOnly Property Periodo_plm() As String
			Get
				Return ColumnNames.Periodo_plm
			End Get
		End Property
		Public ReadOnly Property Qtde_plm() As String
			Get
				Return ColumnNames.Qtde_plm
			End Get
		End Property
		Public ReadOnly Property NumGe_plm() As String
			Get
				Return ColumnNames.NumGe_plm
			End Get
		End Property
	End Class

    Public Function ColumnNamesCOM() As PlanilhaCronogramaGeColumnNames
        ' A Static local in an instance method lives per entity instance. Each entity therefore
        ' creates its column-name object on the first call and returns that same object
        ' afterwards.
        Static objColumnNames As PlanilhaCronogramaGeColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New PlanilhaCronogramaGeColumnNames()
        End If
        Return objColumnNames
    End Function
#End Region	

#Region "ColumnNames"
	''' <summary>
	''' Column-name constants used as keys for where, aggregate and join parameters and for the null
	''' checks. Each value equals its member name.
	''' </summary>
	<ComVisible(false)> Public Class ColumnNames
		Public Const Empresa_plm As String = "Empresa_plm"
		Public Const Obra_plm As String = "Obra_plm"
		Public Const NumOrca_plm As String = "NumOrca_plm"
		Public Const Serv_plm As String = "Serv_plm"
		Public Const Item_plm As String = "Item_plm"
		Public Const Periodo_plm As String = "Periodo_plm"
		Public Const Qtde_plm As String = "Qtde_plm"
		Public Const NumGe_plm As String = "NumGe_plm"
	End Class
#End Region	

#Region "Properties"
    ''' <summary>
    ''' One Field holder per column, all starting unset. Each is passed to GetField together with
    ''' the column name every time a typed property is read or written.
    ''' </summary>
    Private class MyFields
		Public Property Empresa_plm As Field
		Public Property Obra_plm As Field
		Public Property NumOrca_plm As Field
		Public Property Serv_plm As Field
		Public Property Item_plm As Field
		Public Property Periodo_plm As Field
		Public Property Qtde_plm As Field
		Public Property NumGe_plm As Field
	End Class
	
	''' <summary>
	''' Created with the entity and shared by all typed property accessors of this instance.
	''' </summary>
	Private fields As MyFields = New MyFields()
	
		
		''' <summary>
		''' Reads and writes the current row through the base class's typed helpers. The Overridable
		''' modifier lets a derived entity change how a column is accessed.
		''' </summary>
		Public Overridable Property Empresa_plm as Short			
			Get
				return Me.GetShort(Me.GetField(fields.Empresa_plm, "Empresa_plm"))
			End Get			
            Set(ByVal value As Short)
                Me.SetShort(Me.GetField(fields.Empresa_plm, "Empresa_plm"), value)
            End Set
		End Property

		Public Overridable Property Obra_plm as String			
			Get
				return Me.GetString(Me.GetField(fields.Obra_plm, "Obra_plm"))
			End Get			
            Set(ByVal value As String)
                Me.SetString(Me.GetField(fields.Obra_plm, "Obra_plm"), value)
            End Set
		End Property

		Public Overridable Property NumOrca_plm as Integer			
			Get
				return Me.GetInteger(Me.GetField(fields.NumOrca_plm, "NumOrca_plm"))
			End Get			
            Set(ByVal value As Integer)
                Me.SetInteger(Me.GetField(fields.NumOrca_plm, "NumOrca_plm"), value)
            End Set
		End Property

		Public Overridable Property Serv_plm as String			
			Get
				return Me.GetString(Me.GetField(fields.Serv_plm, "Serv_plm"))
			End Get			
            Set(ByVal value As String)
                Me.SetString(Me.GetField(fields.Serv_plm, "Serv_plm"), value)
            End Set
		End Property

		Public Overridable Property Item_plm as String			
			Get
				return Me.GetString(Me.GetField(fields.Item_plm, "Item_plm"))
			End Get			
            Set(ByVal value As String)
                Me.SetString(Me.GetField(fields.Item_plm, "Item_plm"), value)
            End Set
		End Property

		Public Overridable Property Periodo_plm as DateTime			
			Get
				return Me.GetDateTime(Me.GetField(fields.Periodo_plm, "Periodo_plm"))
			End Get			
            Set(ByVal value As DateTime)
                Me.SetDateTime(Me.GetField(fields.Periodo_plm, "Periodo_plm"), value)
            End Set
		End Property

		Public Overridable Property Qtde_plm as Double			
			Get
				return Me.GetDouble(Me.GetField(fields.Qtde_plm, "Qtde_plm"))
			End Get			
            Set(ByVal value As Double)
                Me.SetDouble(Me.GetField(fields.Qtde_plm, "Qtde_plm"), value)
            End Set
		End Property

		Public Overridable Property NumGe_plm as Long			
			Get
				return Me.GetLong(Me.GetField(fields.NumGe_plm, "NumGe_plm"))
			End Get			
            Set(ByVal value As Long)
                Me.SetLong(Me.GetField(fields.NumGe_plm, "NumGe_plm"), value)
            End Set
		End Property


#Region "String Property's"
		''' <summary>
		''' String views of the columns. A null column reads as an empty string, and assigning an
		''' empty string writes null, so "" and null map onto each other.
		''' </summary>
		Public Overridable Property s_Empresa_plm as String			
			Get
				' The null test comes first, so a null column never reaches the typed getter and
				' always comes back as String.Empty.
				if Me.IsColumnNull(ColumnNames.Empresa_plm) then
					return String.Empty
				Else
					return Me.GetShortAsString(Me.GetField(fields.Empresa_plm, "Empresa_plm"))
				End If
			End Get			
            Set(ByVal value As String)
            
                ' Only the exact empty string means null. Any other text, including spaces, goes
                ' to the conversion helper and then through the typed Empresa_plm setter.
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.Empresa_plm)
                Else
                    ' The string is converted to Short by SetShortAsString and then written
                    ' through the typed property, so any override of Empresa_plm also applies
                    ' here.
                    Me.Empresa_plm = Me.SetShortAsString(value)
                End If
                
            End Set
		End Property

		Public Overridable Property s_Obra_plm as String			
			Get
				if Me.IsColumnNull(ColumnNames.Obra_plm) then
					return String.Empty
				Else
					return Me.GetStringAsString(Me.GetField(fields.Obra_plm, "Obra_plm"))
				End If
			End Get			
            Set(ByVal value As String)
            
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.Obra_plm)
                Else
                    Me.Obra_plm = Me.SetStringAsString(value)
                End If
                
            End Set
		End Property

		Public Overridable Property s_NumOrca_plm as String			
			Get
				if Me.IsColumnNull(ColumnNames.NumOrca_plm) then
					return String.Empty
				Else
					return Me.GetIntegerAsString(Me.GetField(fields.NumOrca_plm, "NumOrca_plm"))
				End If
			End Get			
            Set(ByVal value As String)
            
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.NumOrca_plm)
                Else
                    Me.NumOrca_plm = Me.SetIntegerAsString(value)
                End If
                
            End Set
		End Property

		Public Overridable Property s_Serv_plm as String			
			Get
				if Me.IsColumnNull(ColumnNames.Serv_plm) then
					return String.Empty
				Else
					return Me.GetStringAsString(Me.GetField(fields.Serv_plm, "Serv_plm"))
				End If
			End Get			
            Set(ByVal value As String)
            
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.Serv_plm)
                Else
                    Me.Serv_plm = Me.SetStringAsString(value)
                End If
                
            End Set
		End Property

		Public Overridable Property s_Item_plm as String			
			Get
				if Me.IsColumnNull(ColumnNames.Item_plm) then
					return String.Empty
				Else
					return Me.GetStringAsString(Me.GetField(fields.Item_plm, "Item_plm"))
				End If
			End Get			
            Set(ByVal value As String)
            
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.Item_plm)
                Else
                    Me.Item_plm = Me.SetStringAsString(value)
                End If
                
            End Set
		End Property

		Public Overridable Property s_Periodo_plm as String			
			Get
				if Me.IsColumnNull(ColumnNames.Periodo_plm) then
					return String.Empty
				Else
					return Me.GetDateTimeAsString(Me.GetField(fields.Periodo_plm, "Periodo_plm"))
				End If
			End Get			
            Set(ByVal value As String)
            
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.Periodo_plm)
                Else
                    Me.Periodo_plm = Me.SetDateTimeAsString(value)
                End If
                
            End Set
		End Property

		Public Overridable Property s_Qtde_plm as String			
			Get
				if Me.IsColumnNull(ColumnNames.Qtde_plm) then
					return String.Empty
				Else
					return Me.GetDoubleAsString(Me.GetField(fields.Qtde_plm, "Qtde_plm"))
				End If
			End Get			
            Set(ByVal value As String)
            
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.Qtde_plm)
                Else
                    ' Example: s_Qtde_plm = "" sets the column null and a later read returns "". A
                    ' non-empty value is converted to Double before being stored.
                    Me.Qtde_plm = Me.SetDoubleAsString(value)
                End If
                
            End Set
		End Property

		Public Overridable Property s_NumGe_plm as String			
			Get
				if Me.IsColumnNull(ColumnNames.NumGe_plm) then
					return String.Empty
				Else
					return Me.GetLongAsString(Me.GetField(fields.NumGe_plm, "NumGe_plm"))
				End If
			End Get			
            Set(ByVal value As String)
            
                If String.Empty = value Then
                    Me.SetColumnNull(ColumnNames.NumGe_plm)
                Else
                    Me.NumGe_plm = Me.SetLongAsString(value)
                End If
                
            End Set
		End Property


#End Region	
#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Created on first access with this entity as owner. All where conditions built through it are
    ''' registered with this entity's Query.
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

    ''' <summary>
    ''' On first access the proxy is also handed to the Query through SetJoins. Later reads return
    ''' the same proxy without registering it again, so the query sees joins added to it afterwards.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                Me.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property
	
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing
#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Join list that lets a caller fetch a JoinClause by alias. Each read of By wraps the stored
    ''' JoinParameter in a new JoinClause, so that clause's cached column fields start empty every
    ''' time.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        ''' <summary>
        ''' Retorna um novo JoinClause criado a partir do JoinParameter, se ele existir.
        ''' Caso contrário, retorna Nothing.
        ''' </summary>
        Default Public ReadOnly Property By(JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                
                Return Nothing
            End Get
        End Property
    End Class
#End Region	


    ''' <summary>
    ''' The only check run is the not-null validation. Throw without an operand passes on the
    ''' original exception unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPlanilhaCronogramaGeInfo As PlanilhaCronogramaGeInfo)
        Try
            ValidaDadosNotNull(objPlanilhaCronogramaGeInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_plm As Short, ByVal Item_plm As String, ByVal NumGe_plm As Long, ByVal NumOrca_plm As Integer, ByVal Obra_plm As String, ByVal Periodo_plm As DateTime, ByVal Serv_plm As String)


    End Sub

    ''' <summary>
    ''' Gathers the name of every missing required field into one comma-terminated list before
    ''' throwing. Example: with Obra_plm and Item_plm both Nothing, the list is
    ''' "Obra_plm,Item_plm,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPlanilhaCronogramaGeInfo As PlanilhaCronogramaGeInfo)
        Dim strCampoNulo As String = ""

        Try
            If objPlanilhaCronogramaGeInfo.Obra_plm Is Nothing Then strCampoNulo &= "Obra_plm,"
            If objPlanilhaCronogramaGeInfo.Serv_plm Is Nothing Then strCampoNulo &= "Serv_plm,"
            If objPlanilhaCronogramaGeInfo.Item_plm Is Nothing Then strCampoNulo &= "Item_plm,"
            ' A Periodo_plm equal to the midnight value produced by CDate counts as unset, because
            ' a DateTime can never be Nothing.
            If objPlanilhaCronogramaGeInfo.Periodo_plm = CDate("#12:00:00 AM#") Then strCampoNulo &= "Periodo_plm,"
            ' Raised only when at least one name was collected. The empty first argument and the
            ' name list go to ExceptionValoresInvalidos.
            If Not strCampoNulo = "" Then Throw New ExceptionValoresInvalidos("", strCampoNulo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Upserts into the loaded rows after validation. It adds a row when nothing is loaded or the
    ''' key is not found, otherwise it overwrites the row found by key. In both cases all columns
    ''' are then copied from the info object.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPlanilhaCronogramaGeInfo As PlanilhaCronogramaGeInfo)
        Try
            Me.ValidaDados(objPlanilhaCronogramaGeInfo)
            ' With no rows loaded there is nothing to search, so a new row is added directly.
            If Me.RowCount = 0 Then
                MyBase.AddNew()
            Else
                ' Positions the view on the row with the info object's key. EOF afterwards means
                ' there is no match, and a new row is added. Otherwise the found row becomes the
                ' target of the assignments below.
                Me.FindByPrimaryKey(objPlanilhaCronogramaGeInfo)
                If Me.DefaultView.EOF Then MyBase.AddNew()
            End If
            Me.Empresa_plm = objPlanilhaCronogramaGeInfo.Empresa_plm
            Me.Obra_plm = objPlanilhaCronogramaGeInfo.Obra_plm
            Me.NumOrca_plm = objPlanilhaCronogramaGeInfo.NumOrca_plm
            Me.Serv_plm = objPlanilhaCronogramaGeInfo.Serv_plm
            Me.Item_plm = objPlanilhaCronogramaGeInfo.Item_plm
            Me.Periodo_plm = objPlanilhaCronogramaGeInfo.Periodo_plm
            ' Qtde_plm is the only column copied with a null check. A null quantity in the info
            ' object stays null in the row instead of being turned into a numeric value.
            If objPlanilhaCronogramaGeInfo.IsColumnNull(objPlanilhaCronogramaGeInfo.ColumnNames().Qtde_plm) Then
                Me.SetColumnNull(objPlanilhaCronogramaGeInfo.ColumnNames().Qtde_plm)
            Else
                Me.Qtde_plm = objPlanilhaCronogramaGeInfo.Qtde_plm
            End If
            Me.NumGe_plm = objPlanilhaCronogramaGeInfo.NumGe_plm

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates before handing the info object to the base Insert, so a missing Obra_plm,
    ''' Serv_plm, Item_plm or Periodo_plm stops the insert before it reaches the base class.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objPlanilhaCronogramaGeInfo As PlanilhaCronogramaGeInfo)
        Try
            Me.ValidaDados(objPlanilhaCronogramaGeInfo)
            MyBase.Insert(objPlanilhaCronogramaGeInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same validation step as Insert, followed by the base Alter with the full info object.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objPlanilhaCronogramaGeInfo As PlanilhaCronogramaGeInfo)
        Try
            Me.ValidaDados(objPlanilhaCronogramaGeInfo)
            MyBase.Alter(objPlanilhaCronogramaGeInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the seven key values, leaving Qtde_plm unset, and passes
    ''' it to the info-based Delete.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_plm As Short, ByVal Item_plm As String, ByVal NumGe_plm As Long, ByVal NumOrca_plm As Integer, ByVal Obra_plm As String, ByVal Periodo_plm As DateTime, ByVal Serv_plm As String)
        Try
            Me.ValidaDELETE(Empresa_plm, Item_plm, NumGe_plm, NumOrca_plm, Obra_plm, Periodo_plm, Serv_plm)
            Dim objInfo As New PlanilhaCronogramaGeInfo
            objInfo.Empresa_plm = Empresa_plm
            objInfo.Obra_plm = Obra_plm
            objInfo.NumOrca_plm = NumOrca_plm
            objInfo.Serv_plm = Serv_plm
            objInfo.Item_plm = Item_plm
            objInfo.Periodo_plm = Periodo_plm
            objInfo.NumGe_plm = NumGe_plm
            Me.Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs the base delete first. When rows are loaded, it then removes the matching row from the
    ''' current view so the loaded data matches the deletion, keeping the caller's position and
    ''' filter.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objPlanilhaCronogramaGeInfo As PlanilhaCronogramaGeInfo)
        Dim objPlanilhaCronogramaGe As PlanilhaCronogramaGe = New PlanilhaCronogramaGe
        Try
            Me.ValidaDELETE(objPlanilhaCronogramaGeInfo.Empresa_plm, objPlanilhaCronogramaGeInfo.Item_plm, objPlanilhaCronogramaGeInfo.NumGe_plm, objPlanilhaCronogramaGeInfo.NumOrca_plm, objPlanilhaCronogramaGeInfo.Obra_plm, objPlanilhaCronogramaGeInfo.Periodo_plm, objPlanilhaCronogramaGeInfo.Serv_plm)
            MyBase.Delete(objPlanilhaCronogramaGeInfo)
            ' With nothing loaded there is no local row to remove, so only the base delete takes
            ' effect.
            If Me.RowCount <> 0 Then
                ' Saving position and filter before FindByPrimaryKey matters because the search
                ' moves the view. RestaurarPosicaoFiltro at the end puts both back.
                Me.ArmazenarPosicaoEFiltro()
                Dim objInfo As New PlanilhaCronogramaGeInfo
                objInfo.Empresa_plm = objPlanilhaCronogramaGeInfo.Empresa_plm
                objInfo.Obra_plm = objPlanilhaCronogramaGeInfo.Obra_plm
                objInfo.NumOrca_plm = objPlanilhaCronogramaGeInfo.NumOrca_plm
                objInfo.Serv_plm = objPlanilhaCronogramaGeInfo.Serv_plm
                objInfo.Item_plm = objPlanilhaCronogramaGeInfo.Item_plm
                objInfo.Periodo_plm = objPlanilhaCronogramaGeInfo.Periodo_plm
                objInfo.NumGe_plm = objPlanilhaCronogramaGeInfo.NumGe_plm
                ' The search uses a fresh info object that holds only the key columns copied from
                ' the argument.
                Me.FindByPrimaryKey(objInfo)
                If Not Me.DefaultView.EOF Then
                    ' The row is removed from the view and AcceptChanges is called. Both happen
                    ' only when the key was found. If the row is not present, the view is left
                    ' untouched.
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As PlanilhaCronogramaGeInfo
        Dim objPlanilhaCronogramaGeInfo As New PlanilhaCronogramaGeInfo
        ' The test fails when the view is at BOF or EOF, where there is no current row, as
        ' with an empty view; then a blank info object is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objPlanilhaCronogramaGeInfo.Empresa_plm = Me.Empresa_plm
            objPlanilhaCronogramaGeInfo.Obra_plm = Me.Obra_plm
            objPlanilhaCronogramaGeInfo.NumOrca_plm = Me.NumOrca_plm
            objPlanilhaCronogramaGeInfo.Serv_plm = Me.Serv_plm
            objPlanilhaCronogramaGeInfo.Item_plm = Me.Item_plm
            objPlanilhaCronogramaGeInfo.Periodo_plm = Me.Periodo_plm
            ' A null quantity is skipped, so the info object keeps its own default for Qtde_plm
            ' rather than receiving a value from a null column.
            If Not Me.IsColumnNull(ColumnNames.Qtde_plm) Then
                objPlanilhaCronogramaGeInfo.Qtde_plm = Me.Qtde_plm
            End If
            objPlanilhaCronogramaGeInfo.NumGe_plm = Me.NumGe_plm
        End If
        Return objPlanilhaCronogramaGeInfo
    End Function

#Region "Retornos de Where,OrderBy,Joins"

    ''' <summary>
    ''' Loads every row of the table with no parameters. Here the table name is appended without the
    ''' square brackets used by the other statements.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim p As System.Collections.Specialized.ListDictionary = Nothing
        Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, p, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the rows matching all seven key values. The parameters are declared ahead of the
    ''' SELECT, and the key filter text comes from GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(Empresa_plm As Short, Item_plm As String, NumGe_plm As Long, NumOrca_plm As Integer, Obra_plm As String, Periodo_plm As DateTime, Serv_plm As String) As Boolean

        Dim parms As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
        Dim strWhere As String = ""
        ' The ListDictionary is keyed by the Parameter objects themselves, each paired with its
        ' argument value. Entries are added in column declaration order, not in the order of the
        ' method's arguments.
        parms.Add(Parameters.Empresa_plm, Empresa_plm)
        parms.Add(Parameters.Obra_plm, Obra_plm)
        parms.Add(Parameters.NumOrca_plm, NumOrca_plm)
        parms.Add(Parameters.Serv_plm, Serv_plm)
        parms.Add(Parameters.Item_plm, Item_plm)
        parms.Add(Parameters.Periodo_plm, Periodo_plm)
        parms.Add(Parameters.NumGe_plm, NumGe_plm)
        Dim cmdOCX As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' strWhere is still empty at this point, so this line ends the text with "WHERE ". The
        ' filter itself is supplied when the call below appends it.
        cmdOCX = cmdOCX + "SELECT * FROM [" + Me.QuerySource & "] WHERE " & strWhere
        strWhere = Me.GetWherePrimaryKey()

        ' The declarations, the SELECT and the primary-key filter are joined here. The full text
        ' runs through LoadFromSql as a text command with the same parms dictionary, whose result
        ' is returned.
        Return Me.LoadFromSql(cmdOCX & strWhere, parms, CommandTypeEnum.adCmdText)
    End Function

#End Region	

End Class
