' Maps the HistoricoFuncaoEmpresa table onto an ADO-backed entity. Typed and string-form
' properties read and write the thirteen columns of the current row. The nested Parameters and
' ColumnNames classes supply the ADO parameters and column names that every SQL text here is built
' from. Where, Aggregate and Joins conditions are collected through nested clause classes, and
' each one registers what it creates with the entity's shared Query object as soon as it is read.
' Writes go through AddNew, Insert, Alter and Delete, which validate first and then call
' SqlClientEntity. Num_HFunEmp is the only key field and also the identity column, so inserts
' leave it out of the column list and read it back through an output parameter.
Option Strict Off
Option Explicit On

Imports System.Collections.Specialized
Imports Talledex.UAU.DAL

''' <summary>
''' Declared MustInherit, so callers work with a derived type. The row state here lives in the
''' inherited recordset, in the lazily built clause objects and in the MyFields slots at the end of
''' the class.
''' </summary>
Public MustInherit Class _HistoricoFuncaoEmpresa
	Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality conditions for the entity's Query. One instance exists per entity, created
    ''' on the first read of the Where property. Its cached properties register each column at most
    ''' once between resets.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the owning entity. Both the tear-off and WhereClauseReset reach the entity's Query
        ''' and QuerySource through this reference.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' Created on first read and then reused. Its properties register a new condition on every
        ''' read, unlike the cached column properties of WhereClause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Stays Nothing until TearOff is first read. WhereClauseReset does not clear it, because
        ''' the tear-off holds no per-query state of its own.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    ''' <summary>
    ''' Each property read constructs a fresh WhereParameter and adds it to the entity's Query under
    ''' QuerySource before returning it. Reading TearOff.CodEmp_HFunEmp twice therefore registers
    ''' two separate conditions on the same column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class TearOffWhereParameter

        ''' <summary>
        ''' The properties reach the entity through _clause._entity. VB lets a nested class read the
        ''' private members of its containing class, so no accessor is needed.
        ''' </summary>
        Public Sub New(ByVal clause As WhereClause)
            Me._clause = clause
        End Sub
	
	
            Public ReadOnly Property Num_HFunEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_HFunEmp, Parameters.Num_HFunEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumFunc_HFunEmp() As WhereParameter
                Get
                    ' Same pattern as the key column, but the @NumFunc_HFunEmp parameter gives
                    ' this condition the Int type, matching the Int32 property.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumFunc_HFunEmp, Parameters.NumFunc_HFunEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEmp_HFunEmp() As WhereParameter
                Get
                    ' Uses the SmallInt parameter, matching the Int16 property of the same name.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEmp_HFunEmp, Parameters.CodEmp_HFunEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_HFunEmp() As WhereParameter
                Get
                    ' The VarChar parameter for this column is declared with size 100, and the
                    ' condition inherits that size from Parameters.Descricao_HFunEmp.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_HFunEmp, Parameters.Descricao_HFunEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCbo_HFunEmp() As WhereParameter
                Get
                    ' Carries a VarChar parameter of size 10 from Parameters.CodCbo_HFunEmp.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCbo_HFunEmp, Parameters.CodCbo_HFunEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_HFunEmp() As WhereParameter
                Get
                    ' The DateTime parameter type comes with the condition, so date values are
                    ' bound as dates rather than as text.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_HFunEmp, Parameters.DataInicio_HFunEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_HFunEmp() As WhereParameter
                Get
                    ' Same DateTime binding as DataInicio_HFunEmp, on the other date column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataTermino_HFunEmp, Parameters.DataTermino_HFunEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_HFunEmp() As WhereParameter
                Get
                    ' Bound as TinyInt, matching the Byte property.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_HFunEmp, Parameters.AtInat_HFunEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_HFunEmp() As WhereParameter
                Get
                    ' VarChar of size 8, the shortest text parameter declared in this entity.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_HFunEmp, Parameters.UsrAlt_HFunEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_HFunEmp() As WhereParameter
                Get
                    ' The third DateTime column; the condition is built and registered like the
                    ' others.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_HFunEmp, Parameters.DataAlt_HFunEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Acao_HFunEmp() As WhereParameter
                Get
                    ' TinyInt condition, matching the Byte property Acao_HFunEmp.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Acao_HFunEmp, Parameters.Acao_HFunEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_HFunEmp() As WhereParameter
                Get
                    ' TinyInt condition, matching the Byte property Anexos_HFunEmp.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_HFunEmp, Parameters.Anexos_HFunEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEvento_HFunEmp() As WhereParameter
                Get
                    ' BigInt condition, like the key column, matching the Int64 property.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEvento_HFunEmp, Parameters.CodEvento_HFunEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


	    ''' <summary>
	    ''' Set once by the constructor and never replaced, so a tear-off always serves the clause
	    ''' that created it.
	    ''' </summary>
	    Private _clause as WhereClause
    End Class
	
        ''' <summary>
        ''' The first read registers the condition through the tear-off and caches it. Later reads
        ''' return the same object without adding it again. Reading Where.Num_HFunEmp twice
        ''' therefore yields one condition, and changes made to it through the second reference
        ''' alter that same condition.
        ''' </summary>
        Public ReadOnly Property Num_HFunEmp() As WhereParameter 
            Get
                If _Num_HFunEmp_W Is Nothing Then
                    _Num_HFunEmp_W = TearOff.Num_HFunEmp
                End If
                Return _Num_HFunEmp_W
            End Get
        End Property

        ''' <summary>
        ''' Cached like Num_HFunEmp. The cache lives until WhereClauseReset, so conditions built for
        ''' one query are still present for the next one unless the reset is called.
        ''' </summary>
        Public ReadOnly Property NumFunc_HFunEmp() As WhereParameter 
            Get
                If _NumFunc_HFunEmp_W Is Nothing Then
                    _NumFunc_HFunEmp_W = TearOff.NumFunc_HFunEmp
                End If
                Return _NumFunc_HFunEmp_W
            End Get
        End Property

        ''' <summary>
        ''' Returns the cached condition if one exists, otherwise registers one through the
        ''' tear-off.
        ''' </summary>
        Public ReadOnly Property CodEmp_HFunEmp() As WhereParameter 
            Get
                If _CodEmp_HFunEmp_W Is Nothing Then
                    _CodEmp_HFunEmp_W = TearOff.CodEmp_HFunEmp
                End If
                Return _CodEmp_HFunEmp_W
            End Get
        End Property

        ''' <summary>
        ''' Same first-read registration; TearOff.Descricao_HFunEmp can add further conditions on
        ''' this column alongside the cached one.
        ''' </summary>
        Public ReadOnly Property Descricao_HFunEmp() As WhereParameter 
            Get
                If _Descricao_HFunEmp_W Is Nothing Then
                    _Descricao_HFunEmp_W = TearOff.Descricao_HFunEmp
                End If
                Return _Descricao_HFunEmp_W
            End Get
        End Property

        Public ReadOnly Property CodCbo_HFunEmp() As WhereParameter 
            Get
                If _CodCbo_HFunEmp_W Is Nothing Then
                    _CodCbo_HFunEmp_W = TearOff.CodCbo_HFunEmp
                End If
                Return _CodCbo_HFunEmp_W
            End Get
        End Property

        ''' <summary>
        ''' Cached like the other columns; a second condition on this date column needs TearOff,
        ''' because this property always returns the same object.
        ''' </summary>
        Public ReadOnly Property DataInicio_HFunEmp() As WhereParameter 
            Get
                If _DataInicio_HFunEmp_W Is Nothing Then
                    _DataInicio_HFunEmp_W = TearOff.DataInicio_HFunEmp
                End If
                Return _DataInicio_HFunEmp_W
            End Get
        End Property

        Public ReadOnly Property DataTermino_HFunEmp() As WhereParameter 
            Get
                If _DataTermino_HFunEmp_W Is Nothing Then
                    _DataTermino_HFunEmp_W = TearOff.DataTermino_HFunEmp
                End If
                Return _DataTermino_HFunEmp_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slot for this column is cleared only by WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property AtInat_HFunEmp() As WhereParameter 
            Get
                If _AtInat_HFunEmp_W Is Nothing Then
                    _AtInat_HFunEmp_W = TearOff.AtInat_HFunEmp
                End If
                Return _AtInat_HFunEmp_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_HFunEmp() As WhereParameter 
            Get
                If _UsrAlt_HFunEmp_W Is Nothing Then
                    _UsrAlt_HFunEmp_W = TearOff.UsrAlt_HFunEmp
                End If
                Return _UsrAlt_HFunEmp_W
            End Get
        End Property

        ''' <summary>
        ''' Cached like the other columns, registered on first read only.
        ''' </summary>
        Public ReadOnly Property DataAlt_HFunEmp() As WhereParameter 
            Get
                If _DataAlt_HFunEmp_W Is Nothing Then
                    _DataAlt_HFunEmp_W = TearOff.DataAlt_HFunEmp
                End If
                Return _DataAlt_HFunEmp_W
            End Get
        End Property

        Public ReadOnly Property Acao_HFunEmp() As WhereParameter 
            Get
                If _Acao_HFunEmp_W Is Nothing Then
                    _Acao_HFunEmp_W = TearOff.Acao_HFunEmp
                End If
                Return _Acao_HFunEmp_W
            End Get
        End Property

        Public ReadOnly Property Anexos_HFunEmp() As WhereParameter 
            Get
                If _Anexos_HFunEmp_W Is Nothing Then
                    _Anexos_HFunEmp_W = TearOff.Anexos_HFunEmp
                End If
                Return _Anexos_HFunEmp_W
            End Get
        End Property

        ''' <summary>
        ''' The last cached column; its slot is also cleared by WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property CodEvento_HFunEmp() As WhereParameter 
            Get
                If _CodEvento_HFunEmp_W Is Nothing Then
                    _CodEvento_HFunEmp_W = TearOff.CodEvento_HFunEmp
                End If
                Return _CodEvento_HFunEmp_W
            End Get
        End Property

    ''' <summary>
    ''' One slot per column. Nothing means no condition has been registered through the cached
    ''' property since construction or the last WhereClauseReset.
    ''' </summary>
    Private _Num_HFunEmp_W As WhereParameter = Nothing
    Private _NumFunc_HFunEmp_W As WhereParameter = Nothing
    Private _CodEmp_HFunEmp_W As WhereParameter = Nothing
    Private _Descricao_HFunEmp_W As WhereParameter = Nothing
    Private _CodCbo_HFunEmp_W As WhereParameter = Nothing
    Private _DataInicio_HFunEmp_W As WhereParameter = Nothing
    Private _DataTermino_HFunEmp_W As WhereParameter = Nothing
    Private _AtInat_HFunEmp_W As WhereParameter = Nothing
    Private _UsrAlt_HFunEmp_W As WhereParameter = Nothing
    Private _DataAlt_HFunEmp_W As WhereParameter = Nothing
    Private _Acao_HFunEmp_W As WhereParameter = Nothing
    Private _Anexos_HFunEmp_W As WhereParameter = Nothing
    Private _CodEvento_HFunEmp_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cached slot and then flushes the Query's where list. Both steps are
		''' required. Clearing only the slots would keep the old conditions in the query. Flushing
		''' only would leave the slots holding objects that are no longer registered, so the next
		''' cached read would return a condition that never reaches the SQL.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_HFunEmp_W = Nothing
		_NumFunc_HFunEmp_W = Nothing
		_CodEmp_HFunEmp_W = Nothing
		_Descricao_HFunEmp_W = Nothing
		_CodCbo_HFunEmp_W = Nothing
		_DataInicio_HFunEmp_W = Nothing
		_DataTermino_HFunEmp_W = Nothing
		_AtInat_HFunEmp_W = Nothing
		_UsrAlt_HFunEmp_W = Nothing
		_DataAlt_HFunEmp_W = Nothing
		_Acao_HFunEmp_W = Nothing
		_Anexos_HFunEmp_W = Nothing
		_CodEvento_HFunEmp_W = Nothing
			' Runs after the slots are cleared. It also drops conditions that were added only
			' through TearOff, which have no slot of their own.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
    ''' <summary>
    ''' The entity whose Query receives the conditions; WhereClauseReset flushes that same Query.
    ''' </summary>
    Private _entity As BusinessEntity
    End Class
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters. One instance per entity is created on the
    ''' first read of Aggregate.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' Keeps the entity so that the tear-off and AggregateClauseReset share one Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' Created once and reused. Each property read on it adds another aggregate parameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Stays Nothing until TearOff is first read; AggregateClauseReset leaves it in place.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    ''' <summary>
    ''' Builds a new AggregateParameter from the column name and its ADO parameter on every read.
    ''' Unlike the where tear-off, it registers the parameter without passing QuerySource.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class TearOffAggregateParameter

        ''' <summary>
        ''' Keeps the owning clause; the entity is reached as _clause._entity, the same way as in
        ''' the where tear-off.
        ''' </summary>
        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub
	
		''' <summary>
		''' No operand is supplied here; the AggregateParameter gets only the column name and the
		''' BigInt parameter.
		''' </summary>
		Public ReadOnly Property Num_HFunEmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_HFunEmp, Parameters.Num_HFunEmp)
				' Registration happens inside the getter, so merely reading the property changes
				' the query.
				Me._clause._entity.Query.AddAggregateParameter(where)
				return where
			End Get
		End Property

		Public ReadOnly Property NumFunc_HFunEmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumFunc_HFunEmp, Parameters.NumFunc_HFunEmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				return where
			End Get
		End Property

		Public ReadOnly Property CodEmp_HFunEmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEmp_HFunEmp, Parameters.CodEmp_HFunEmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				return where
			End Get
		End Property

		Public ReadOnly Property Descricao_HFunEmp() As AggregateParameter
			Get
				' Aggregates on the text column use the VarChar(100) parameter, the same one the
				' where conditions use.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_HFunEmp, Parameters.Descricao_HFunEmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				return where
			End Get
		End Property

		Public ReadOnly Property CodCbo_HFunEmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCbo_HFunEmp, Parameters.CodCbo_HFunEmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				return where
			End Get
		End Property

		Public ReadOnly Property DataInicio_HFunEmp() As AggregateParameter
			Get
				' The aggregate parameter for a date column carries the DateTime type.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_HFunEmp, Parameters.DataInicio_HFunEmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				return where
			End Get
		End Property

		Public ReadOnly Property DataTermino_HFunEmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataTermino_HFunEmp, Parameters.DataTermino_HFunEmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				return where
			End Get
		End Property

		Public ReadOnly Property AtInat_HFunEmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_HFunEmp, Parameters.AtInat_HFunEmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_HFunEmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_HFunEmp, Parameters.UsrAlt_HFunEmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_HFunEmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_HFunEmp, Parameters.DataAlt_HFunEmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				return where
			End Get
		End Property

		Public ReadOnly Property Acao_HFunEmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Acao_HFunEmp, Parameters.Acao_HFunEmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				return where
			End Get
		End Property

		Public ReadOnly Property Anexos_HFunEmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_HFunEmp, Parameters.Anexos_HFunEmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				return where
			End Get
		End Property

		Public ReadOnly Property CodEvento_HFunEmp() As AggregateParameter
			Get
				' The last tear-off property; it registers a new parameter on every read, like the
				' others.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEvento_HFunEmp, Parameters.CodEvento_HFunEmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				return where
			End Get
		End Property


	    ''' <summary>
	    ''' Set once by the constructor.
	    ''' </summary>
	    Private _clause as AggregateClause
    End Class
	
        ''' <summary>
        ''' Caches the first registered aggregate, so repeated reads of Aggregate.Num_HFunEmp add it
        ''' only once until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_HFunEmp() As AggregateParameter 
            Get
                If _Num_HFunEmp_W Is Nothing Then
                    _Num_HFunEmp_W = TearOff.Num_HFunEmp
                End If
                Return _Num_HFunEmp_W
            End Get
        End Property

        ''' <summary>
        ''' Cached like Num_HFunEmp; TearOff.NumFunc_HFunEmp is the way to add a second aggregate on
        ''' this column.
        ''' </summary>
        Public ReadOnly Property NumFunc_HFunEmp() As AggregateParameter 
            Get
                If _NumFunc_HFunEmp_W Is Nothing Then
                    _NumFunc_HFunEmp_W = TearOff.NumFunc_HFunEmp
                End If
                Return _NumFunc_HFunEmp_W
            End Get
        End Property

        Public ReadOnly Property CodEmp_HFunEmp() As AggregateParameter 
            Get
                If _CodEmp_HFunEmp_W Is Nothing Then
                    _CodEmp_HFunEmp_W = TearOff.CodEmp_HFunEmp
                End If
                Return _CodEmp_HFunEmp_W
            End Get
        End Property

        Public ReadOnly Property Descricao_HFunEmp() As AggregateParameter 
            Get
                If _Descricao_HFunEmp_W Is Nothing Then
                    _Descricao_HFunEmp_W = TearOff.Descricao_HFunEmp
                End If
                Return _Descricao_HFunEmp_W
            End Get
        End Property

        Public ReadOnly Property CodCbo_HFunEmp() As AggregateParameter 
            Get
                If _CodCbo_HFunEmp_W Is Nothing Then
                    _CodCbo_HFunEmp_W = TearOff.CodCbo_HFunEmp
                End If
                Return _CodCbo_HFunEmp_W
            End Get
        End Property

        ''' <summary>
        ''' Cached after the first read; reading it again leaves the query unchanged.
        ''' </summary>
        Public ReadOnly Property DataInicio_HFunEmp() As AggregateParameter 
            Get
                If _DataInicio_HFunEmp_W Is Nothing Then
                    _DataInicio_HFunEmp_W = TearOff.DataInicio_HFunEmp
                End If
                Return _DataInicio_HFunEmp_W
            End Get
        End Property

        Public ReadOnly Property DataTermino_HFunEmp() As AggregateParameter 
            Get
                If _DataTermino_HFunEmp_W Is Nothing Then
                    _DataTermino_HFunEmp_W = TearOff.DataTermino_HFunEmp
                End If
                Return _DataTermino_HFunEmp_W
            End Get
        End Property

        Public ReadOnly Property AtInat_HFunEmp() As AggregateParameter 
            Get
                If _AtInat_HFunEmp_W Is Nothing Then
                    _AtInat_HFunEmp_W = TearOff.AtInat_HFunEmp
                End If
                Return _AtInat_HFunEmp_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_HFunEmp() As AggregateParameter 
            Get
                If _UsrAlt_HFunEmp_W Is Nothing Then
                    _UsrAlt_HFunEmp_W = TearOff.UsrAlt_HFunEmp
                End If
                Return _UsrAlt_HFunEmp_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_HFunEmp() As AggregateParameter 
            Get
                If _DataAlt_HFunEmp_W Is Nothing Then
                    _DataAlt_HFunEmp_W = TearOff.DataAlt_HFunEmp
                End If
                Return _DataAlt_HFunEmp_W
            End Get
        End Property

        Public ReadOnly Property Acao_HFunEmp() As AggregateParameter 
            Get
                If _Acao_HFunEmp_W Is Nothing Then
                    _Acao_HFunEmp_W = TearOff.Acao_HFunEmp
                End If
                Return _Acao_HFunEmp_W
            End Get
        End Property

        Public ReadOnly Property Anexos_HFunEmp() As AggregateParameter 
            Get
                If _Anexos_HFunEmp_W Is Nothing Then
                    _Anexos_HFunEmp_W = TearOff.Anexos_HFunEmp
                End If
                Return _Anexos_HFunEmp_W
            End Get
        End Property

        ''' <summary>
        ''' The last cached aggregate column; AggregateClauseReset clears its slot.
        ''' </summary>
        Public ReadOnly Property CodEvento_HFunEmp() As AggregateParameter 
            Get
                If _CodEvento_HFunEmp_W Is Nothing Then
                    _CodEvento_HFunEmp_W = TearOff.CodEvento_HFunEmp
                End If
                Return _CodEvento_HFunEmp_W
            End Get
        End Property

    ''' <summary>
    ''' Nothing in a slot means the column has no cached aggregate since construction or the last
    ''' reset.
    ''' </summary>
    Private _Num_HFunEmp_W As AggregateParameter = Nothing
    Private _NumFunc_HFunEmp_W As AggregateParameter = Nothing
    Private _CodEmp_HFunEmp_W As AggregateParameter = Nothing
    Private _Descricao_HFunEmp_W As AggregateParameter = Nothing
    Private _CodCbo_HFunEmp_W As AggregateParameter = Nothing
    Private _DataInicio_HFunEmp_W As AggregateParameter = Nothing
    Private _DataTermino_HFunEmp_W As AggregateParameter = Nothing
    Private _AtInat_HFunEmp_W As AggregateParameter = Nothing
    Private _UsrAlt_HFunEmp_W As AggregateParameter = Nothing
    Private _DataAlt_HFunEmp_W As AggregateParameter = Nothing
    Private _Acao_HFunEmp_W As AggregateParameter = Nothing
    Private _Anexos_HFunEmp_W As AggregateParameter = Nothing
    Private _CodEvento_HFunEmp_W As AggregateParameter = Nothing

		''' <summary>
		''' Empties the cached slots and then flushes the Query's aggregate list. As with
		''' WhereClauseReset, each half alone would leave the caches and the query out of step.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_HFunEmp_W = Nothing
		_NumFunc_HFunEmp_W = Nothing
		_CodEmp_HFunEmp_W = Nothing
		_Descricao_HFunEmp_W = Nothing
		_CodCbo_HFunEmp_W = Nothing
		_DataInicio_HFunEmp_W = Nothing
		_DataTermino_HFunEmp_W = Nothing
		_AtInat_HFunEmp_W = Nothing
		_UsrAlt_HFunEmp_W = Nothing
		_DataAlt_HFunEmp_W = Nothing
		_Acao_HFunEmp_W = Nothing
		_Anexos_HFunEmp_W = Nothing
		_CodEvento_HFunEmp_W = Nothing
			' Also removes aggregates added only through TearOff, which have no cache slot.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
    ''' <summary>
    ''' Shared with the tear-off through _clause._entity.
    ''' </summary>
    Private _entity As BusinessEntity
    End Class
#End Region	

    ''' <summary>
    ''' QuerySource is set before any other member can run. LoadAll, LoadByPrimaryKey, the insert
    ''' and delete commands and the where tear-off all read it.
    ''' </summary>
    Public Sub New() 
        MyBase.New
        Me.QuerySource = "HistoricoFuncaoEmpresa"
    End Sub

    ''' <summary>
    ''' Adds a blank row through the base class with no validation and no column copying. The
    ''' overload taking an info object is the one that validates and fills the columns.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
	
		''' <summary>
		''' Loads every row with a plain text command. No parameters are bound, so myParams stays
		''' Nothing. The Boolean returned is whatever LoadFromSql returns.
		''' </summary>
		Public Function LoadAll() As Boolean
	
			Dim myParams As ListDictionary = Nothing
			' Unlike the other statements built here, the table name is not wrapped in square
			' brackets.
			Dim wusSql As String = "SELECT * FROM " & Me.QuerySource 

			Return MyBase.LoadFromSql(wusSql, myParams, UAUADODB.CommandTypeEnum.adCmdText)
		End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_HFunEmp As Int64) As Boolean


		Dim myParams As ListDictionary = New ListDictionary
        Dim wusSql As String = ""

		' The parameter must be added before CriaDeclaracaoParametros runs, because the
		' declaration text is built from the contents of myParams.
		myParams.Add(Parameters.Num_HFunEmp, Num_HFunEmp)

		wusSql = UAUADODBUtil.CriaDeclaracaoParametros(myParams)

		' Appended after the declaration, so the declaration comes first in the command text.
		wusSql += "SELECT * FROM [" & Me.QuerySource & "] WHERE "

		wusSql += Me.GetWherePrimaryKey()

        ' The same myParams dictionary is passed along with the text, so the bound value travels
        ' with the declaration that names it.
        Return MyBase.LoadFromSql(wusSql,  myParams, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Filled on the first call to ColumnNamesCOM and reused afterwards.
    ''' </summary>
    Private _colNames As HistoricoFuncaoEmpresaColumnNames

    ''' <summary>
    ''' Returns one HistoricoFuncaoEmpresaColumnNames per entity, created on first use. That class
    ''' exposes the column names as instance properties for COM callers, while the Const members of
    ''' ColumnNames are marked not COM-visible.
    ''' </summary>
    Public Function ColumnNamesCOM() As HistoricoFuncaoEmpresaColumnNames

        If Not Me._colNames Is Nothing Then
            Return Me._colNames
        End If

        Me._colNames = New HistoricoFuncaoEmpresaColumnNames()

        Return Me._colNames

    End Function
		
    ''' <summary>
    ''' Int64, matching the BigInt parameter. Both accessors pass the MyFields slot together with
    ''' the column name to GetField, then convert through the typed helper.
    ''' </summary>
    Public Overridable Property Num_HFunEmp As Int64

        Get

            Return Me.GetLong(Me.GetField(Me.fields.Num_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.Num_HFunEmp))

        End Get

        Set (ByVal Value As Int64)

            Me.SetLong(Me.GetField(Me.fields.Num_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.Num_HFunEmp), Value)

        End Set

    End Property

    ''' <summary>
    ''' Int32, matching the Int parameter declared for this column.
    ''' </summary>
    Public Overridable Property NumFunc_HFunEmp As Int32

        Get

            Return Me.GetInteger(Me.GetField(Me.fields.NumFunc_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.NumFunc_HFunEmp))

        End Get

        Set (ByVal Value As Int32)

            Me.SetInteger(Me.GetField(Me.fields.NumFunc_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.NumFunc_HFunEmp), Value)

        End Set

    End Property

    ''' <summary>
    ''' Int16, matching SmallInt. An out-of-range value is stopped by the parameter type itself,
    ''' before it reaches the helper.
    ''' </summary>
    Public Overridable Property CodEmp_HFunEmp As Int16

        Get

            Return Me.GetShort(Me.GetField(Me.fields.CodEmp_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.CodEmp_HFunEmp))

        End Get

        Set (ByVal Value As Int16)

            Me.SetShort(Me.GetField(Me.fields.CodEmp_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.CodEmp_HFunEmp), Value)

        End Set

    End Property

    ''' <summary>
    ''' String column bound as VarChar(100). No length check is done here; the size is declared only
    ''' on the parameter.
    ''' </summary>
    Public Overridable Property Descricao_HFunEmp As String

        Get

            Return Me.GetString(Me.GetField(Me.fields.Descricao_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.Descricao_HFunEmp))

        End Get

        Set (ByVal Value As String)

            Me.SetString(Me.GetField(Me.fields.Descricao_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.Descricao_HFunEmp), Value)

        End Set

    End Property

    ''' <summary>
    ''' String column bound as VarChar(10) in Parameters.
    ''' </summary>
    Public Overridable Property CodCbo_HFunEmp As String

        Get

            Return Me.GetString(Me.GetField(Me.fields.CodCbo_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.CodCbo_HFunEmp))

        End Get

        Set (ByVal Value As String)

            Me.SetString(Me.GetField(Me.fields.CodCbo_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.CodCbo_HFunEmp), Value)

        End Set

    End Property

    ''' <summary>
    ''' Date, matching the DateTime parameter. This is the only column ValidaDadosNotNull inspects.
    ''' </summary>
    Public Overridable Property DataInicio_HFunEmp As Date

        Get

            Return Me.GetDateTime(Me.GetField(Me.fields.DataInicio_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.DataInicio_HFunEmp))

        End Get

        Set (ByVal Value As Date)

            Me.SetDateTime(Me.GetField(Me.fields.DataInicio_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.DataInicio_HFunEmp), Value)

        End Set

    End Property

    ''' <summary>
    ''' Date column. AddNew and GetInfoData guard it with IsColumnNull, unlike DataInicio_HFunEmp.
    ''' </summary>
    Public Overridable Property DataTermino_HFunEmp As Date

        Get

            Return Me.GetDateTime(Me.GetField(Me.fields.DataTermino_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.DataTermino_HFunEmp))

        End Get

        Set (ByVal Value As Date)

            Me.SetDateTime(Me.GetField(Me.fields.DataTermino_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.DataTermino_HFunEmp), Value)

        End Set

    End Property

    ''' <summary>
    ''' Byte, matching TinyInt, so values outside 0 to 255 cannot be assigned through this property.
    ''' </summary>
    Public Overridable Property AtInat_HFunEmp As Byte

        Get

            Return Me.GetByte(Me.GetField(Me.fields.AtInat_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.AtInat_HFunEmp))

        End Get

        Set (ByVal Value As Byte)

            Me.SetByte(Me.GetField(Me.fields.AtInat_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.AtInat_HFunEmp), Value)

        End Set

    End Property

    ''' <summary>
    ''' String column bound as VarChar(8).
    ''' </summary>
    Public Overridable Property UsrAlt_HFunEmp As String

        Get

            Return Me.GetString(Me.GetField(Me.fields.UsrAlt_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.UsrAlt_HFunEmp))

        End Get

        Set (ByVal Value As String)

            Me.SetString(Me.GetField(Me.fields.UsrAlt_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.UsrAlt_HFunEmp), Value)

        End Set

    End Property

    ''' <summary>
    ''' Date column bound as DateTime.
    ''' </summary>
    Public Overridable Property DataAlt_HFunEmp As Date

        Get

            Return Me.GetDateTime(Me.GetField(Me.fields.DataAlt_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.DataAlt_HFunEmp))

        End Get

        Set (ByVal Value As Date)

            Me.SetDateTime(Me.GetField(Me.fields.DataAlt_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.DataAlt_HFunEmp), Value)

        End Set

    End Property

    ''' <summary>
    ''' Byte column. AddNew and GetInfoData copy it without a null check.
    ''' </summary>
    Public Overridable Property Acao_HFunEmp As Byte

        Get

            Return Me.GetByte(Me.GetField(Me.fields.Acao_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.Acao_HFunEmp))

        End Get

        Set (ByVal Value As Byte)

            Me.SetByte(Me.GetField(Me.fields.Acao_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.Acao_HFunEmp), Value)

        End Set

    End Property

    ''' <summary>
    ''' Byte column. AddNew and GetInfoData copy it only when the source column is not NULL.
    ''' </summary>
    Public Overridable Property Anexos_HFunEmp As Byte

        Get

            Return Me.GetByte(Me.GetField(Me.fields.Anexos_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.Anexos_HFunEmp))

        End Get

        Set (ByVal Value As Byte)

            Me.SetByte(Me.GetField(Me.fields.Anexos_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.Anexos_HFunEmp), Value)

        End Set

    End Property

    ''' <summary>
    ''' Int64, matching the BigInt parameter, like the key column.
    ''' </summary>
    Public Overridable Property CodEvento_HFunEmp As Int64

        Get

            Return Me.GetLong(Me.GetField(Me.fields.CodEvento_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.CodEvento_HFunEmp))

        End Get

        Set (ByVal Value As Int64)

            Me.SetLong(Me.GetField(Me.fields.CodEvento_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.CodEvento_HFunEmp), Value)

        End Set

    End Property

    ''' <summary>
    ''' String form of the key. A NULL column reads as String.Empty; otherwise the base class
    ''' formats the Int64 value as text.
    ''' </summary>
    Public Overridable Property s_Num_HFunEmp As String

        Get

            If Me.IsColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.Num_HFunEmp) Then
                Return String.Empty
            Else
                Return Me.GetLongAsString(Me.GetField(Me.fields.Num_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.Num_HFunEmp))
            End If

        End Get

        Set (ByVal Value As String)

            ' In VB, a Nothing string compares equal to String.Empty, so both Nothing and "" set
            ' the column to NULL.
            If String.Empty = Value Then
                Me.SetColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.Num_HFunEmp)
            Else
                ' Non-empty text is converted by SetLongAsString and then assigned through the
                ' typed property, so the same field path as a direct assignment is used.
                Me.Num_HFunEmp = Me.SetLongAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' Same NULL to "" mapping as s_Num_HFunEmp, with Int32 conversion.
    ''' </summary>
    Public Overridable Property s_NumFunc_HFunEmp As String

        Get

            If Me.IsColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.NumFunc_HFunEmp) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumFunc_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.NumFunc_HFunEmp))
            End If

        End Get

        Set (ByVal Value As String)

            If String.Empty = Value Then
                Me.SetColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.NumFunc_HFunEmp)
            Else
                Me.NumFunc_HFunEmp = Me.SetIntegerAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' Same mapping, with Int16 conversion.
    ''' </summary>
    Public Overridable Property s_CodEmp_HFunEmp As String

        Get

            If Me.IsColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.CodEmp_HFunEmp) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(Me.fields.CodEmp_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.CodEmp_HFunEmp))
            End If

        End Get

        Set (ByVal Value As String)

            If String.Empty = Value Then
                Me.SetColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.CodEmp_HFunEmp)
            Else
                Me.CodEmp_HFunEmp = Me.SetShortAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' For text columns the empty string and NULL cannot be told apart through this property.
    ''' Setting "" stores NULL, and a NULL column reads back as "".
    ''' </summary>
    Public Overridable Property s_Descricao_HFunEmp As String

        Get

            If Me.IsColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.Descricao_HFunEmp) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.Descricao_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.Descricao_HFunEmp))
            End If

        End Get

        Set (ByVal Value As String)

            If String.Empty = Value Then
                Me.SetColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.Descricao_HFunEmp)
            Else
                ' Non-empty text passes through SetStringAsString before the typed setter.
                Me.Descricao_HFunEmp = Me.SetStringAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' Same "" to NULL rule as s_Descricao_HFunEmp. A code of "" cannot be stored through this
    ''' property.
    ''' </summary>
    Public Overridable Property s_CodCbo_HFunEmp As String

        Get

            If Me.IsColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.CodCbo_HFunEmp) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.CodCbo_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.CodCbo_HFunEmp))
            End If

        End Get

        Set (ByVal Value As String)

            If String.Empty = Value Then
                Me.SetColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.CodCbo_HFunEmp)
            Else
                Me.CodCbo_HFunEmp = Me.SetStringAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' String form of the start date. The text format on read and the parsing on write come from
    ''' GetDateTimeAsString and SetDateTimeAsString in the base class.
    ''' </summary>
    Public Overridable Property s_DataInicio_HFunEmp As String

        Get

            If Me.IsColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.DataInicio_HFunEmp) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataInicio_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.DataInicio_HFunEmp))
            End If

        End Get

        Set (ByVal Value As String)

            ' Setting "" here nulls DataInicio_HFunEmp. ValidaDadosNotNull checks the info object,
            ' not this row, so it does not catch this.
            If String.Empty = Value Then
                Me.SetColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.DataInicio_HFunEmp)
            Else
                Me.DataInicio_HFunEmp = Me.SetDateTimeAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' Same date mapping as s_DataInicio_HFunEmp, for the end date.
    ''' </summary>
    Public Overridable Property s_DataTermino_HFunEmp As String

        Get

            If Me.IsColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.DataTermino_HFunEmp) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataTermino_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.DataTermino_HFunEmp))
            End If

        End Get

        Set (ByVal Value As String)

            If String.Empty = Value Then
                Me.SetColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.DataTermino_HFunEmp)
            Else
                Me.DataTermino_HFunEmp = Me.SetDateTimeAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' String form of the Byte column, converted by SetByteAsString on write.
    ''' </summary>
    Public Overridable Property s_AtInat_HFunEmp As String

        Get

            If Me.IsColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.AtInat_HFunEmp) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.AtInat_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.AtInat_HFunEmp))
            End If

        End Get

        Set (ByVal Value As String)

            If String.Empty = Value Then
                Me.SetColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.AtInat_HFunEmp)
            Else
                Me.AtInat_HFunEmp = Me.SetByteAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' Text column. Setting "" stores NULL, as with the other string forms.
    ''' </summary>
    Public Overridable Property s_UsrAlt_HFunEmp As String

        Get

            If Me.IsColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.UsrAlt_HFunEmp) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.UsrAlt_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.UsrAlt_HFunEmp))
            End If

        End Get

        Set (ByVal Value As String)

            If String.Empty = Value Then
                Me.SetColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.UsrAlt_HFunEmp)
            Else
                Me.UsrAlt_HFunEmp = Me.SetStringAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' Date string form, mapped like the other two date columns.
    ''' </summary>
    Public Overridable Property s_DataAlt_HFunEmp As String

        Get

            If Me.IsColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.DataAlt_HFunEmp) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataAlt_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.DataAlt_HFunEmp))
            End If

        End Get

        Set (ByVal Value As String)

            If String.Empty = Value Then
                Me.SetColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.DataAlt_HFunEmp)
            Else
                Me.DataAlt_HFunEmp = Me.SetDateTimeAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' Byte string form, mapped like s_AtInat_HFunEmp.
    ''' </summary>
    Public Overridable Property s_Acao_HFunEmp As String

        Get

            If Me.IsColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.Acao_HFunEmp) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.Acao_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.Acao_HFunEmp))
            End If

        End Get

        Set (ByVal Value As String)

            If String.Empty = Value Then
                Me.SetColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.Acao_HFunEmp)
            Else
                Me.Acao_HFunEmp = Me.SetByteAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' Byte string form. An empty string becomes NULL, which matches AddNew treating this column as
    ''' nullable.
    ''' </summary>
    Public Overridable Property s_Anexos_HFunEmp As String

        Get

            If Me.IsColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.Anexos_HFunEmp) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.Anexos_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.Anexos_HFunEmp))
            End If

        End Get

        Set (ByVal Value As String)

            If String.Empty = Value Then
                Me.SetColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.Anexos_HFunEmp)
            Else
                Me.Anexos_HFunEmp = Me.SetByteAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' Int64 string form, parsed by SetLongAsString.
    ''' </summary>
    Public Overridable Property s_CodEvento_HFunEmp As String

        Get

            If Me.IsColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.CodEvento_HFunEmp) Then
                Return String.Empty
            Else
                Return Me.GetLongAsString(Me.GetField(Me.fields.CodEvento_HFunEmp, _HistoricoFuncaoEmpresa.ColumnNames.CodEvento_HFunEmp))
            End If

        End Get

        Set (ByVal Value As String)

            If String.Empty = Value Then
                Me.SetColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.CodEvento_HFunEmp)
            Else
                Me.CodEvento_HFunEmp = Me.SetLongAsString(Value)
            End If

        End Set

    End Property

    ''' <summary>
    ''' Filled on the first read of Where, so every caller of one entity shares one WhereClause and
    ''' its caches.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Lazily creates the clause bound to this entity. Conditions read through it go into this
    ''' entity's Query.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = new WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property
	
    ''' <summary>
    ''' Filled on the first read of Aggregate; one per entity.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Lazily creates the aggregate clause bound to this entity.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property
	
    ''' <summary>
    ''' Builds the INSERT for every column except the identity, followed by a SELECT that copies
    ''' SCOPE_IDENTITY() into the key parameter. The base class receives the command without values;
    ''' none are set here.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim values As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim names As System.Text.StringBuilder = New System.Text.StringBuilder

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText


        ' CreateParameters appends the twelve non-key parameters and then Num_HFunEmp. The ?
        ' placeholders bind by position, so the key must come last to line up with the final ? in
        ' the SELECT.
        Me.CreateParameters(cmd)
		
		
		' Every parameter except the key adds a bracketed column name and a placeholder. Because
		' CreateParameters always supplies twelve, neither builder is empty when it is trimmed
		' below.
		For Each parameter As UAUADODB.Parameter In cmd.Parameters
            ' Compares by name. Reading Parameters.Num_HFunEmp builds a new parameter, and only
            ' its name "@Num_HFunEmp" is used here.
            If (parameter.Name <> _HistoricoFuncaoEmpresa.Parameters.Num_HFunEmp.Name) Then
                names.Append("[")
                ' Strips the @ prefix to get the column name: "@Descricao_HFunEmp" becomes
                ' [Descricao_HFunEmp].
                names.Append(parameter.Name.Replace("@", ""))
                names.Append("],")
                values.Append("?,")
            End If
        Next

        Dim p as New UAUADODB.ParameterClass
		
        ' The key is switched to output, so after execution it holds the identity value selected
        ' in the same batch.
        cmd.Parameters(_HistoricoFuncaoEmpresa.Parameters.Num_HFunEmp.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' Trims the trailing comma from both lists. The result reads INSERT INTO
        ' [HistoricoFuncaoEmpresa] ([NumFunc_HFunEmp],...,[CodEvento_HFunEmp]) VALUES (?,...,?)
        ' with twelve placeholders, then SELECT ? = SCOPE_IDENTITY(), whose ? is the thirteenth
        ' parameter, the key.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource.ToString() , names.ToString(0, names.Length - 1), values.ToString(0, values.Length - 1), "?"})

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same parameter list as the insert, key last. The statement text itself comes from
    ''' GetSQLUpdate in the base class.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() as UAUADODB.Command

        Dim cmd as UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
        ' Parameters are appended before the text is built, because GetSQLUpdate receives
        ' cmd.Parameters.
        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		
        Return cmd

    End Function

    ''' <summary>
    ''' Deletes by key only. The text is the parameter declaration block followed by DELETE FROM
    ''' [HistoricoFuncaoEmpresa] WHERE and the key condition, the same layout LoadByPrimaryKey uses.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() as UAUADODB.Command

        Dim where As System.Text.StringBuilder = New System.Text.StringBuilder

        Dim cmd as UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Only the key parameter is added, so the declaration and the WHERE text refer to
        ' @Num_HFunEmp alone.
        cmd.Parameters.Append(Parameters.Num_HFunEmp)

        ' Built from the command's parameters, so it must follow the Append above.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
        cmd.CommandText +=  "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		Return cmd

    End Function

    ''' <summary>
    ''' Fixes the parameter order for insert and update: the twelve non-key columns in declaration
    ''' order, then the key. GetInsertCommand depends on the key being last.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.NumFunc_HFunEmp)
        cmd.Parameters.Append(Parameters.CodEmp_HFunEmp)
        cmd.Parameters.Append(Parameters.Descricao_HFunEmp)
        cmd.Parameters.Append(Parameters.CodCbo_HFunEmp)
        cmd.Parameters.Append(Parameters.DataInicio_HFunEmp)
        cmd.Parameters.Append(Parameters.DataTermino_HFunEmp)
        cmd.Parameters.Append(Parameters.AtInat_HFunEmp)
        cmd.Parameters.Append(Parameters.UsrAlt_HFunEmp)
        cmd.Parameters.Append(Parameters.DataAlt_HFunEmp)
        cmd.Parameters.Append(Parameters.Acao_HFunEmp)
        cmd.Parameters.Append(Parameters.Anexos_HFunEmp)
        cmd.Parameters.Append(Parameters.CodEvento_HFunEmp)
        ' Kept last. Moving it would shift every positional ? in the insert text.
        cmd.Parameters.Append(Parameters.Num_HFunEmp)

    End Sub


    ''' <summary>
    ''' A one-element key, so the key conditions built by the base class involve only Num_HFunEmp.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() { _HistoricoFuncaoEmpresa.ColumnNames.Num_HFunEmp }

    End Function

    ''' <summary>
    ''' Names the same column as the key, which is why inserts exclude it and read it back instead.
    ''' </summary>
    protected Overrides Function GetIdentityField() As String
        Return _HistoricoFuncaoEmpresa.ColumnNames.Num_HFunEmp 
    End Function
		
    ''' <summary>
    ''' Positions the current row by rewinding and stepping forward, so each call costs up to
    ''' RowCount moves. Index is zero-based: with RowCount 5, Item(2) rewinds and moves twice,
    ''' landing on the third row. Zero or a negative Index stays on the first row. An Index of 5 or
    ''' more rewinds and moves RowCount - 1 times.
    ''' </summary>
    Public Sub Item(ByVal Index as Integer)

        Dim i as Integer

        ' Tested before the Index <= 0 branch. On an empty recordset, with RowCount 0, any Index
        ' of 0 or more lands here; the loop runs from 0 to -2, so no move is made after the
        ' rewind.
        If Index >= Me.RowCount Then
            Me.Rewind()

            ' Stops one short of RowCount, which leaves the cursor on the last row rather than
            ' past it.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Exit Sub
        End If

        If Index <= 0 Then
            Me.Rewind()
            Exit Sub
        End If

        Me.Rewind()

        ' Index - 1 is the last loop value, so the loop moves exactly Index times.
        For i = 0 To Index - 1
            Me.MoveNext()
        Next

    End Sub

    ''' <summary>
    ''' Created by the first read of Joins. The same proxy is then handed to the Query once and
    ''' reused.
    ''' </summary>
    Private _joins as JoinsProxy = Nothing
    Public ReadOnly property Joins() as JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' Registers the proxy with the Query only on creation, so the Query and this field
                ' always refer to the same list.
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Wraps one JoinParameter and builds its join conditions, keyed by column name. JoinsProxy
    ''' creates a new wrapper on every lookup, so the cached condition fields belong to that wrapper
    ''' only. The conditions themselves live in the JoinParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' Keeps the JoinParameter that every member here reads and changes.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per wrapper. Its properties look up an existing condition before adding
        ''' one.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Passes the column straight to the JoinParameter; this class keeps no record of it.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the JoinParameter's conditions and the cached fields together. Clearing only the
        ''' dictionary would let the cached properties return conditions that are no longer part of
        ''' the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_HFunEmp_J = Nothing
            _NumFunc_HFunEmp_J = Nothing
            _CodEmp_HFunEmp_J = Nothing
            _Descricao_HFunEmp_J = Nothing
            _CodCbo_HFunEmp_J = Nothing
            _DataInicio_HFunEmp_J = Nothing
            _DataTermino_HFunEmp_J = Nothing
            _AtInat_HFunEmp_J = Nothing
            _UsrAlt_HFunEmp_J = Nothing
            _DataAlt_HFunEmp_J = Nothing
            _Acao_HFunEmp_J = Nothing
            _Anexos_HFunEmp_J = Nothing
            _CodEvento_HFunEmp_J = Nothing
        End Sub


        ''' <summary>
        ''' Adds a condition keyed by the column name, or returns the one already stored under that
        ''' key. When a condition exists, the Operand argument is ignored and the stored condition
        ''' comes back unchanged.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim JoinCon As JoinCondition
            Dim OnColumnName As String

            ' Without a source clause, the key is the bare column name: @NumFunc_HFunEmp becomes
            ' NumFunc_HFunEmp.
            If FromJoinClause Is Nothing Then
                OnColumnName = ColumnParameter.Name.replace("@","")
            Else
                ' With a source clause whose alias is F, the key becomes [F].[NumFunc_HFunEmp].
                ' The same column joined from two aliases therefore gets two distinct entries.
                OnColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.replace("@","")+ "]"
            End If

            ' This duplicate check makes repeated calls with the same column and source
            ' idempotent.
            If (_joinparameter.JoinConditions.ContainsKey(OnColumnName)) Then
                JoinCon = _joinparameter.JoinConditions(OnColumnName)
            Else
                ' The last argument is Nothing here, where the tear-off properties pass the table
                ' name.
                JoinCon = New JoinCondition(OnColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(JoinCon)
            End If

            Return JoinCon

        End Function

        ''' <summary>
        ''' Cached per wrapper. A fresh JoinClause from JoinsProxy starts with empty caches, but the
        ''' tear-off then finds the stored condition by key, so the same object is returned.
        ''' </summary>
        Public ReadOnly Property Num_HFunEmp() As JoinCondition
            Get
                If Me._Num_HFunEmp_J Is Nothing Then
                    Me._Num_HFunEmp_J = Me.TearOff.Num_HFunEmp
                End If
                Return Me._Num_HFunEmp_J
            End Get
        End Property
	
        ''' <summary>
        ''' Same caching; a lookup on an existing key does not add a second condition.
        ''' </summary>
        Public ReadOnly Property NumFunc_HFunEmp() As JoinCondition
            Get
                If Me._NumFunc_HFunEmp_J Is Nothing Then
                    Me._NumFunc_HFunEmp_J = Me.TearOff.NumFunc_HFunEmp
                End If
                Return Me._NumFunc_HFunEmp_J
            End Get
        End Property
	
        Public ReadOnly Property CodEmp_HFunEmp() As JoinCondition
            Get
                If Me._CodEmp_HFunEmp_J Is Nothing Then
                    Me._CodEmp_HFunEmp_J = Me.TearOff.CodEmp_HFunEmp
                End If
                Return Me._CodEmp_HFunEmp_J
            End Get
        End Property
	
        Public ReadOnly Property Descricao_HFunEmp() As JoinCondition
            Get
                If Me._Descricao_HFunEmp_J Is Nothing Then
                    Me._Descricao_HFunEmp_J = Me.TearOff.Descricao_HFunEmp
                End If
                Return Me._Descricao_HFunEmp_J
            End Get
        End Property
	
        Public ReadOnly Property CodCbo_HFunEmp() As JoinCondition
            Get
                If Me._CodCbo_HFunEmp_J Is Nothing Then
                    Me._CodCbo_HFunEmp_J = Me.TearOff.CodCbo_HFunEmp
                End If
                Return Me._CodCbo_HFunEmp_J
            End Get
        End Property
	
        ''' <summary>
        ''' Cached on first read. ClearJoinConditions resets this slot together with the dictionary.
        ''' </summary>
        Public ReadOnly Property DataInicio_HFunEmp() As JoinCondition
            Get
                If Me._DataInicio_HFunEmp_J Is Nothing Then
                    Me._DataInicio_HFunEmp_J = Me.TearOff.DataInicio_HFunEmp
                End If
                Return Me._DataInicio_HFunEmp_J
            End Get
        End Property
	
        Public ReadOnly Property DataTermino_HFunEmp() As JoinCondition
            Get
                If Me._DataTermino_HFunEmp_J Is Nothing Then
                    Me._DataTermino_HFunEmp_J = Me.TearOff.DataTermino_HFunEmp
                End If
                Return Me._DataTermino_HFunEmp_J
            End Get
        End Property
	
        Public ReadOnly Property AtInat_HFunEmp() As JoinCondition
            Get
                If Me._AtInat_HFunEmp_J Is Nothing Then
                    Me._AtInat_HFunEmp_J = Me.TearOff.AtInat_HFunEmp
                End If
                Return Me._AtInat_HFunEmp_J
            End Get
        End Property
	
        Public ReadOnly Property UsrAlt_HFunEmp() As JoinCondition
            Get
                If Me._UsrAlt_HFunEmp_J Is Nothing Then
                    Me._UsrAlt_HFunEmp_J = Me.TearOff.UsrAlt_HFunEmp
                End If
                Return Me._UsrAlt_HFunEmp_J
            End Get
        End Property
	
        Public ReadOnly Property DataAlt_HFunEmp() As JoinCondition
            Get
                If Me._DataAlt_HFunEmp_J Is Nothing Then
                    Me._DataAlt_HFunEmp_J = Me.TearOff.DataAlt_HFunEmp
                End If
                Return Me._DataAlt_HFunEmp_J
            End Get
        End Property
	
        Public ReadOnly Property Acao_HFunEmp() As JoinCondition
            Get
                If Me._Acao_HFunEmp_J Is Nothing Then
                    Me._Acao_HFunEmp_J = Me.TearOff.Acao_HFunEmp
                End If
                Return Me._Acao_HFunEmp_J
            End Get
        End Property
	
        Public ReadOnly Property Anexos_HFunEmp() As JoinCondition
            Get
                If Me._Anexos_HFunEmp_J Is Nothing Then
                    Me._Anexos_HFunEmp_J = Me.TearOff.Anexos_HFunEmp
                End If
                Return Me._Anexos_HFunEmp_J
            End Get
        End Property
	
        ''' <summary>
        ''' The last cached join column; it is cleared by ClearJoinConditions like the others.
        ''' </summary>
        Public ReadOnly Property CodEvento_HFunEmp() As JoinCondition
            Get
                If Me._CodEvento_HFunEmp_J Is Nothing Then
                    Me._CodEvento_HFunEmp_J = Me.TearOff.CodEvento_HFunEmp
                End If
                Return Me._CodEvento_HFunEmp_J
            End Get
        End Property

    ''' <summary>
    ''' One slot per column. These live on the wrapper, so they are lost whenever JoinsProxy hands
    ''' out a new JoinClause.
    ''' </summary>
    Private _Num_HFunEmp_J As JoinCondition = Nothing
    Private _NumFunc_HFunEmp_J As JoinCondition = Nothing
    Private _CodEmp_HFunEmp_J As JoinCondition = Nothing
    Private _Descricao_HFunEmp_J As JoinCondition = Nothing
    Private _CodCbo_HFunEmp_J As JoinCondition = Nothing
    Private _DataInicio_HFunEmp_J As JoinCondition = Nothing
    Private _DataTermino_HFunEmp_J As JoinCondition = Nothing
    Private _AtInat_HFunEmp_J As JoinCondition = Nothing
    Private _UsrAlt_HFunEmp_J As JoinCondition = Nothing
    Private _DataAlt_HFunEmp_J As JoinCondition = Nothing
    Private _Acao_HFunEmp_J As JoinCondition = Nothing
    Private _Anexos_HFunEmp_J As JoinCondition = Nothing
    Private _CodEvento_HFunEmp_J As JoinCondition = Nothing
    ''' <summary>
    ''' The shared state behind every JoinClause created for the same alias.
    ''' </summary>
    Private _joinparameter As JoinParameter
    ''' <summary>
    ''' Stays Nothing until TearOff is first read on this wrapper.
    ''' </summary>
    Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Each property returns the condition already stored under the column name, or creates one
        ''' with Equal and the table name "HistoricoFuncaoEmpresa" and stores it. Because the lookup
        ''' comes first, repeated reads never produce duplicates, unlike the where and aggregate
        ''' tear-offs.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
		
            Public ReadOnly Property Num_HFunEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The key is the bare column name constant, the same key AddJoinCondition
                    ' builds when no source clause is given. The two paths therefore find each
                    ' other's conditions.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_HFunEmp) Then
                        where = _clause.JoinConditions(ColumnNames.Num_HFunEmp)
                    Else
                        ' Passes false, Nothing and the table name as the last three constructor
                        ' arguments.
                        where = New JoinCondition(ColumnNames.Num_HFunEmp, Parameters.Num_HFunEmp,"",WhereParameter.Operand.Equal,false,Nothing,"HistoricoFuncaoEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumFunc_HFunEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumFunc_HFunEmp) Then
                        where = _clause.JoinConditions(ColumnNames.NumFunc_HFunEmp)
                    Else
                        where = New JoinCondition(ColumnNames.NumFunc_HFunEmp, Parameters.NumFunc_HFunEmp,"",WhereParameter.Operand.Equal,false,Nothing,"HistoricoFuncaoEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEmp_HFunEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodEmp_HFunEmp) Then
                        where = _clause.JoinConditions(ColumnNames.CodEmp_HFunEmp)
                    Else
                        where = New JoinCondition(ColumnNames.CodEmp_HFunEmp, Parameters.CodEmp_HFunEmp,"",WhereParameter.Operand.Equal,false,Nothing,"HistoricoFuncaoEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_HFunEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Descricao_HFunEmp) Then
                        where = _clause.JoinConditions(ColumnNames.Descricao_HFunEmp)
                    Else
                        where = New JoinCondition(ColumnNames.Descricao_HFunEmp, Parameters.Descricao_HFunEmp,"",WhereParameter.Operand.Equal,false,Nothing,"HistoricoFuncaoEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCbo_HFunEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodCbo_HFunEmp) Then
                        where = _clause.JoinConditions(ColumnNames.CodCbo_HFunEmp)
                    Else
                        where = New JoinCondition(ColumnNames.CodCbo_HFunEmp, Parameters.CodCbo_HFunEmp,"",WhereParameter.Operand.Equal,false,Nothing,"HistoricoFuncaoEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_HFunEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_HFunEmp) Then
                        where = _clause.JoinConditions(ColumnNames.DataInicio_HFunEmp)
                    Else
                        where = New JoinCondition(ColumnNames.DataInicio_HFunEmp, Parameters.DataInicio_HFunEmp,"",WhereParameter.Operand.Equal,false,Nothing,"HistoricoFuncaoEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_HFunEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataTermino_HFunEmp) Then
                        where = _clause.JoinConditions(ColumnNames.DataTermino_HFunEmp)
                    Else
                        where = New JoinCondition(ColumnNames.DataTermino_HFunEmp, Parameters.DataTermino_HFunEmp,"",WhereParameter.Operand.Equal,false,Nothing,"HistoricoFuncaoEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_HFunEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.AtInat_HFunEmp) Then
                        where = _clause.JoinConditions(ColumnNames.AtInat_HFunEmp)
                    Else
                        where = New JoinCondition(ColumnNames.AtInat_HFunEmp, Parameters.AtInat_HFunEmp,"",WhereParameter.Operand.Equal,false,Nothing,"HistoricoFuncaoEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_HFunEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_HFunEmp) Then
                        where = _clause.JoinConditions(ColumnNames.UsrAlt_HFunEmp)
                    Else
                        where = New JoinCondition(ColumnNames.UsrAlt_HFunEmp, Parameters.UsrAlt_HFunEmp,"",WhereParameter.Operand.Equal,false,Nothing,"HistoricoFuncaoEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_HFunEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_HFunEmp) Then
                        where = _clause.JoinConditions(ColumnNames.DataAlt_HFunEmp)
                    Else
                        where = New JoinCondition(ColumnNames.DataAlt_HFunEmp, Parameters.DataAlt_HFunEmp,"",WhereParameter.Operand.Equal,false,Nothing,"HistoricoFuncaoEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Acao_HFunEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Acao_HFunEmp) Then
                        where = _clause.JoinConditions(ColumnNames.Acao_HFunEmp)
                    Else
                        where = New JoinCondition(ColumnNames.Acao_HFunEmp, Parameters.Acao_HFunEmp,"",WhereParameter.Operand.Equal,false,Nothing,"HistoricoFuncaoEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_HFunEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_HFunEmp) Then
                        where = _clause.JoinConditions(ColumnNames.Anexos_HFunEmp)
                    Else
                        where = New JoinCondition(ColumnNames.Anexos_HFunEmp, Parameters.Anexos_HFunEmp,"",WhereParameter.Operand.Equal,false,Nothing,"HistoricoFuncaoEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEvento_HFunEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodEvento_HFunEmp) Then
                        where = _clause.JoinConditions(ColumnNames.CodEvento_HFunEmp)
                    Else
                        where = New JoinCondition(ColumnNames.CodEvento_HFunEmp, Parameters.CodEvento_HFunEmp,"",WhereParameter.Operand.Equal,false,Nothing,"HistoricoFuncaoEmpresa")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Holds the JoinParameter, not the JoinClause, so the tear-off does not depend on
            ''' which wrapper created it.
            ''' </summary>
            Private _clause as JoinParameter
        End Class

    End Class

    ''' <summary>
    ''' A named list of join parameters. The indexer wraps each lookup in a JoinClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias rather than throwing, so callers must check the
        ''' result.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' Builds a new JoinClause on every call, so two lookups of one alias give two
                    ' wrappers over the same JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property


    End Class

	
    ''' <summary>
    ''' The single validation entry point used by AddNew, Insert and Alter. It currently runs only
    ''' the null check, and Throw without an argument passes the original exception on unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objHistoricoFuncaoEmpresaInfo As HistoricoFuncaoEmpresaInfo)
        Try
            ValidaDadosNotNull(objHistoricoFuncaoEmpresaInfo)
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Called by both Delete overloads before anything is removed.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Num_HFunEmp As Int64 )

    End Sub

    ''' <summary>
    ''' Collects invalid column names into a comma-terminated list and throws one
    ''' ExceptionValoresInvalidos for all of them. Only DataInicio_HFunEmp is inspected.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objHistoricoFuncaoEmpresaInfo As HistoricoFuncaoEmpresaInfo)

        Dim campos As String = ""


        Try


            ' Compares the Date property with a string literal, a conversion that Option Strict
            ' Off allows implicitly. A match adds the column name with a trailing comma.
            If objHistoricoFuncaoEmpresaInfo.DataInicio_HFunEmp = "#12:00:00 AM#"  Then
                campos += "DataInicio_HFunEmp,"
            End If


            ' An empty list means every check passed, and nothing is thrown.
            If campos <> "" Then
                ' The exception gets an empty first argument and the list, for example
                ' "DataInicio_HFunEmp,".
                Throw New ExceptionValoresInvalidos("", campos)
            End If


        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then positions on a row before copying. If rows are loaded and one already has
    ''' the info's key, that row is overwritten. Otherwise a new row is added. With nothing loaded,
    ''' a new row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objHistoricoFuncaoEmpresaInfo As HistoricoFuncaoEmpresaInfo)
        Try

			ValidaDados(objHistoricoFuncaoEmpresaInfo)

			' The key search runs only when rows exist, so an empty entity skips FindByPrimaryKey.
			If Not Me.RowCount = 0 Then

				' Moves the current row to the match, if any. The assignments below then write
				' into whichever row is current.
				Me.FindByPrimaryKey(objHistoricoFuncaoEmpresaInfo)

				' EOF after the search means no loaded row has this key, so a new row is added.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()

			End If

			
            ' The key is never copied, so on a new row it stays unset until the insert reads the
            ' identity back.
            Me.NumFunc_HFunEmp = objHistoricoFuncaoEmpresaInfo.NumFunc_HFunEmp

            Me.CodEmp_HFunEmp = objHistoricoFuncaoEmpresaInfo.CodEmp_HFunEmp

            ' The nullable columns follow this pattern: NULL on the info sets NULL on the row,
            ' otherwise the value is copied. NumFunc, CodEmp, DataInicio, AtInat and Acao are the
            ' five columns copied unconditionally.
            If objHistoricoFuncaoEmpresaInfo.IsColumnNull(objHistoricoFuncaoEmpresaInfo.ColumnNames.Descricao_HFunEmp) Then
                Me.SetColumnNull(objHistoricoFuncaoEmpresaInfo.ColumnNames.Descricao_HFunEmp)
            Else
                Me.Descricao_HFunEmp = objHistoricoFuncaoEmpresaInfo.Descricao_HFunEmp
            End If

            If objHistoricoFuncaoEmpresaInfo.IsColumnNull(objHistoricoFuncaoEmpresaInfo.ColumnNames.CodCbo_HFunEmp) Then
                Me.SetColumnNull(objHistoricoFuncaoEmpresaInfo.ColumnNames.CodCbo_HFunEmp)
            Else
                Me.CodCbo_HFunEmp = objHistoricoFuncaoEmpresaInfo.CodCbo_HFunEmp
            End If

            ' Copied without a null check; ValidaDados has already looked at this value.
            Me.DataInicio_HFunEmp = objHistoricoFuncaoEmpresaInfo.DataInicio_HFunEmp

            If objHistoricoFuncaoEmpresaInfo.IsColumnNull(objHistoricoFuncaoEmpresaInfo.ColumnNames.DataTermino_HFunEmp) Then
                Me.SetColumnNull(objHistoricoFuncaoEmpresaInfo.ColumnNames.DataTermino_HFunEmp)
            Else
                Me.DataTermino_HFunEmp = objHistoricoFuncaoEmpresaInfo.DataTermino_HFunEmp
            End If

            ' Copied directly, like Acao_HFunEmp below.
            Me.AtInat_HFunEmp = objHistoricoFuncaoEmpresaInfo.AtInat_HFunEmp

            If objHistoricoFuncaoEmpresaInfo.IsColumnNull(objHistoricoFuncaoEmpresaInfo.ColumnNames.UsrAlt_HFunEmp) Then
                Me.SetColumnNull(objHistoricoFuncaoEmpresaInfo.ColumnNames.UsrAlt_HFunEmp)
            Else
                Me.UsrAlt_HFunEmp = objHistoricoFuncaoEmpresaInfo.UsrAlt_HFunEmp
            End If

            If objHistoricoFuncaoEmpresaInfo.IsColumnNull(objHistoricoFuncaoEmpresaInfo.ColumnNames.DataAlt_HFunEmp) Then
                Me.SetColumnNull(objHistoricoFuncaoEmpresaInfo.ColumnNames.DataAlt_HFunEmp)
            Else
                Me.DataAlt_HFunEmp = objHistoricoFuncaoEmpresaInfo.DataAlt_HFunEmp
            End If

            Me.Acao_HFunEmp = objHistoricoFuncaoEmpresaInfo.Acao_HFunEmp

            If objHistoricoFuncaoEmpresaInfo.IsColumnNull(objHistoricoFuncaoEmpresaInfo.ColumnNames.Anexos_HFunEmp) Then
                Me.SetColumnNull(objHistoricoFuncaoEmpresaInfo.ColumnNames.Anexos_HFunEmp)
            Else
                Me.Anexos_HFunEmp = objHistoricoFuncaoEmpresaInfo.Anexos_HFunEmp
            End If

            ' The last nullable column; a NULL on the info nulls the row's column rather than
            ' leaving a stale value.
            If objHistoricoFuncaoEmpresaInfo.IsColumnNull(objHistoricoFuncaoEmpresaInfo.ColumnNames.CodEvento_HFunEmp) Then
                Me.SetColumnNull(objHistoricoFuncaoEmpresaInfo.ColumnNames.CodEvento_HFunEmp)
            Else
                Me.CodEvento_HFunEmp = objHistoricoFuncaoEmpresaInfo.CodEvento_HFunEmp
            End If

		Catch 
			Throw
		End Try
		
    End Sub

    ''' <summary>
    ''' Validates, then lets the base class insert. The value returned is whatever the info's
    ''' Num_HFunEmp holds after that call.
    ''' </summary>
    Public Function Insert (ByVal objHistoricoFuncaoEmpresaInfo As HistoricoFuncaoEmpresaInfo) As Integer
        Try

            ValidaDados(objHistoricoFuncaoEmpresaInfo)
            MyBase.Insert(objHistoricoFuncaoEmpresaInfo)
			
            ' The Int64 key is narrowed to Integer on return, which Option Strict Off allows
            ' implicitly. A key above 2,147,483,647 raises an OverflowException.
            Return objHistoricoFuncaoEmpresaInfo.Num_HFunEmp
				
        Catch
            Throw
        End Try
    End Function
	
    ''' <summary>
    ''' Validates with the same check as Insert, then hands the info to the base Alter unchanged.
    ''' </summary>
    Public Sub Alter(ByVal objHistoricoFuncaoEmpresaInfo As HistoricoFuncaoEmpresaInfo)
        Try
            ValidaDados(objHistoricoFuncaoEmpresaInfo)
            MyBase.Alter(objHistoricoFuncaoEmpresaInfo)
        Catch 
            Throw
        End Try
    End Sub
	
    ''' <summary>
    ''' Builds an info object carrying only the key and sends it to the other overload, so both
    ''' deletion paths share one implementation.
    ''' </summary>
    Public Sub Delete(ByVal Num_HFunEmp As Int64)
        Try
            ValidaDELETE(Num_HFunEmp)

            Dim dto As HistoricoFuncaoEmpresaInfo = New HistoricoFuncaoEmpresaInfo()
            dto.Num_HFunEmp = Num_HFunEmp

            Delete(dto)
                
        Catch 
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the matching loaded row, if any, so the local
    ''' recordset matches. The local step runs only when the base call returns; an exception there
    ''' is rethrown before any local row is touched.
    ''' </summary>
    Public Sub Delete(ByVal objHistoricoFuncaoEmpresaInfo As HistoricoFuncaoEmpresaInfo)

        Dim objHistoricoFuncaoEmpresa As HistoricoFuncaoEmpresa

        objHistoricoFuncaoEmpresa = New HistoricoFuncaoEmpresa()

        Try
            ValidaDELETE(objHistoricoFuncaoEmpresaInfo.Num_HFunEmp)

            MyBase.Delete(objHistoricoFuncaoEmpresaInfo)
			
            ' With no loaded rows there is nothing to remove locally, so position saving and
            ' searching are skipped.
            If Not Me.RowCount = 0 Then
                ' Paired with RestaurarPosicaoFiltro below. An exception from the search or the
                ' local delete skips the restore and is rethrown.
                Me.ArmazenarPosicaoEFiltro()
                ' A separate info object carrying only the key is used for the search, so no other
                ' field of the argument affects which row is found.
                Dim t As HistoricoFuncaoEmpresaInfo = new HistoricoFuncaoEmpresaInfo()

                t.Num_HFunEmp = objHistoricoFuncaoEmpresaInfo.Num_HFunEmp

                Me.FindByPrimaryKey(t)

                ' EOF means the deleted key was not among the loaded rows, and the recordset is
                ' left as it was.
                If Not  Me.DefaultView.EOF Then
                     ' Deletes only the current row, the one FindByPrimaryKey just positioned on.
                     Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)

                    ' Accepts the change for the current row only, so the row is not queued for a
                    ' second delete against the database.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If

		Catch
			Throw
		End Try
		
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. The copy is skipped when BOF or EOF is true,
    ''' which ADO reports when there is no current row. In that case the info comes back with every
    ''' field at its default. A NULL column leaves the matching info property unassigned.
    ''' </summary>
    Public Function GetInfoData() As HistoricoFuncaoEmpresaInfo

        Dim infHistoricoFuncaoEmpresaInfo As HistoricoFuncaoEmpresaInfo

        infHistoricoFuncaoEmpresaInfo = New HistoricoFuncaoEmpresaInfo()


        ' AndAlso skips the BOF test once EOF is true. Both must be false for any field to be
        ' copied.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' The key and the five columns AddNew copies unconditionally are read here without an
            ' IsColumnNull guard. The other seven columns are guarded.
            infHistoricoFuncaoEmpresaInfo.Num_HFunEmp = Me.Num_HFunEmp

            infHistoricoFuncaoEmpresaInfo.NumFunc_HFunEmp = Me.NumFunc_HFunEmp

            infHistoricoFuncaoEmpresaInfo.CodEmp_HFunEmp = Me.CodEmp_HFunEmp

            If Not Me.IsColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.Descricao_HFunEmp) Then
                infHistoricoFuncaoEmpresaInfo.Descricao_HFunEmp = Me.Descricao_HFunEmp
            End If
            If Not Me.IsColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.CodCbo_HFunEmp) Then
                infHistoricoFuncaoEmpresaInfo.CodCbo_HFunEmp = Me.CodCbo_HFunEmp
            End If

            infHistoricoFuncaoEmpresaInfo.DataInicio_HFunEmp = Me.DataInicio_HFunEmp

            If Not Me.IsColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.DataTermino_HFunEmp) Then
                infHistoricoFuncaoEmpresaInfo.DataTermino_HFunEmp = Me.DataTermino_HFunEmp
            End If

            infHistoricoFuncaoEmpresaInfo.AtInat_HFunEmp = Me.AtInat_HFunEmp

            If Not Me.IsColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.UsrAlt_HFunEmp) Then
                infHistoricoFuncaoEmpresaInfo.UsrAlt_HFunEmp = Me.UsrAlt_HFunEmp
            End If
            If Not Me.IsColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.DataAlt_HFunEmp) Then
                infHistoricoFuncaoEmpresaInfo.DataAlt_HFunEmp = Me.DataAlt_HFunEmp
            End If

            infHistoricoFuncaoEmpresaInfo.Acao_HFunEmp = Me.Acao_HFunEmp

            If Not Me.IsColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.Anexos_HFunEmp) Then
                infHistoricoFuncaoEmpresaInfo.Anexos_HFunEmp = Me.Anexos_HFunEmp
            End If
            If Not Me.IsColumnNull(_HistoricoFuncaoEmpresa.ColumnNames.CodEvento_HFunEmp) Then
                infHistoricoFuncaoEmpresaInfo.CodEvento_HFunEmp = Me.CodEvento_HFunEmp
            End If
        End If


        Return infHistoricoFuncaoEmpresaInfo
    End Function


#Region "Parameters"
    ''' <summary>
    ''' Each property builds its ADO parameter through CriaADODBAParameter on every read, with the @
    ''' name, SqlDbType and size. Callers such as CreateParameters append whatever a single read
    ''' returns.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class Parameters

        Public Shared ReadOnly Property Num_HFunEmp As UAUADODB.Parameter
            Get
                ' BigInt with size 0; fixed-width types here all pass 0 as the size.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_HFunEmp", System.Data.SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumFunc_HFunEmp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumFunc_HFunEmp", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodEmp_HFunEmp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodEmp_HFunEmp", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_HFunEmp As UAUADODB.Parameter
            Get
                ' VarChar with size 100; this is the width used for every where, aggregate and
                ' command parameter on this column.
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_HFunEmp", System.Data.SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property CodCbo_HFunEmp As UAUADODB.Parameter
            Get
                ' VarChar with size 10.
                Return UAUADODBUtil.CriaADODBAParameter("@CodCbo_HFunEmp", System.Data.SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property DataInicio_HFunEmp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_HFunEmp", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataTermino_HFunEmp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_HFunEmp", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_HFunEmp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_HFunEmp", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_HFunEmp As UAUADODB.Parameter
            Get
                ' VarChar with size 8.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_HFunEmp", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_HFunEmp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_HFunEmp", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Acao_HFunEmp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Acao_HFunEmp", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_HFunEmp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_HFunEmp", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodEvento_HFunEmp As UAUADODB.Parameter
            Get
                ' BigInt, like the key, matching the Int64 property.
                Return UAUADODBUtil.CriaADODBAParameter("@CodEvento_HFunEmp", System.Data.SqlDbType.BigInt, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Exposes the same column names as ColumnNames, but as instance properties on a ComClass. This
    ''' is what ColumnNamesCOM returns to callers that cannot use the Const members.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class HistoricoFuncaoEmpresaColumnNames

        Public ReadOnly Property Num_HFunEmp() As String
            Get
                Return "Num_HFunEmp"
            End Get
        End Property

        Public ReadOnly Property NumFunc_HFunEmp() As String
            Get
                Return "NumFunc_HFunEmp"
            End Get
        End Property

        Public ReadOnly Property CodEmp_HFunEmp() As String
            Get
                Return "CodEmp_HFunEmp"
            End Get
        End Property

        Public ReadOnly Property Descricao_HFunEmp() As String
            Get
                Return "Descricao_HFunEmp"
            End Get
        End Property

        Public ReadOnly Property CodCbo_HFunEmp() As String
            Get
                Return "CodCbo_HFunEmp"
            End Get
        End Property

        Public ReadOnly Property DataInicio_HFunEmp() As String
            Get
                Return "DataInicio_HFunEmp"
            End Get
        End Property

        Public ReadOnly Property DataTermino_HFunEmp() As String
            Get
                Return "DataTermino_HFunEmp"
            End Get
        End Property

        Public ReadOnly Property AtInat_HFunEmp() As String
            Get
                Return "AtInat_HFunEmp"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_HFunEmp() As String
            Get
                Return "UsrAlt_HFunEmp"
            End Get
        End Property

        Public ReadOnly Property DataAlt_HFunEmp() As String
            Get
                Return "DataAlt_HFunEmp"
            End Get
        End Property

        Public ReadOnly Property Acao_HFunEmp() As String
            Get
                Return "Acao_HFunEmp"
            End Get
        End Property

        Public ReadOnly Property Anexos_HFunEmp() As String
            Get
                Return "Anexos_HFunEmp"
            End Get
        End Property

        Public ReadOnly Property CodEvento_HFunEmp() As String
            Get
                Return "CodEvento_HFunEmp"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Compile-time constants used throughout this class as column names and as join condition
    ''' keys. Their values must stay identical to the parameter names without the @.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> _
    Public Class ColumnNames

        Public Const Num_HFunEmp As String = "Num_HFunEmp"
        Public Const NumFunc_HFunEmp As String = "NumFunc_HFunEmp"
        Public Const CodEmp_HFunEmp As String = "CodEmp_HFunEmp"
        Public Const Descricao_HFunEmp As String = "Descricao_HFunEmp"
        Public Const CodCbo_HFunEmp As String = "CodCbo_HFunEmp"
        Public Const DataInicio_HFunEmp As String = "DataInicio_HFunEmp"
        Public Const DataTermino_HFunEmp As String = "DataTermino_HFunEmp"
        Public Const AtInat_HFunEmp As String = "AtInat_HFunEmp"
        Public Const UsrAlt_HFunEmp As String = "UsrAlt_HFunEmp"
        Public Const DataAlt_HFunEmp As String = "DataAlt_HFunEmp"
        Public Const Acao_HFunEmp As String = "Acao_HFunEmp"
        Public Const Anexos_HFunEmp As String = "Anexos_HFunEmp"
        Public Const CodEvento_HFunEmp As String = "CodEvento_HFunEmp"

    End Class
#End Region	

#Region "Properties" 
		
    ''' <summary>
    ''' One ADO Field slot per column. Each typed property passes its slot to GetField together with
    ''' the column name.
    ''' </summary>
    Private Class MyFields
        Public Property Num_HFunEmp As UAUADODB.Field
        Public Property NumFunc_HFunEmp As UAUADODB.Field
        Public Property CodEmp_HFunEmp As UAUADODB.Field
        Public Property Descricao_HFunEmp As UAUADODB.Field
        Public Property CodCbo_HFunEmp As UAUADODB.Field
        Public Property DataInicio_HFunEmp As UAUADODB.Field
        Public Property DataTermino_HFunEmp As UAUADODB.Field
        Public Property AtInat_HFunEmp As UAUADODB.Field
        Public Property UsrAlt_HFunEmp As UAUADODB.Field
        Public Property DataAlt_HFunEmp As UAUADODB.Field
        Public Property Acao_HFunEmp As UAUADODB.Field
        Public Property Anexos_HFunEmp As UAUADODB.Field
        Public Property CodEvento_HFunEmp As UAUADODB.Field
    End Class
    ''' <summary>
    ''' Created with the entity, so every slot starts as Nothing and is only ever filled by
    ''' GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()
#End Region	

End Class
