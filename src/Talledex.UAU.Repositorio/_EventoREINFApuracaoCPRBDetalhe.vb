' Maps the table named by QuerySource onto an ADO-style entity whose rows are keyed by the pair
' NumApCprbD_evapd and NumEvento_evapd, and that can load, read, write, insert, update and delete
' them. Typed properties read and write the current row through the base class. The s_ properties
' add a string form in which an empty string stands for a database null, and the Info-object
' methods copy whole rows in and out. Where and Aggregate add filter and aggregate parameters to
' the base Query, and Joins exposes join conditions registered on that same Query. The Parameters
' class supplies the typed command parameters: insert and update use the column order set by
' CreateParameters, while delete and key loading use the key order of GetPrimaryKeyFields.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


''' <summary>
''' MustInherit, so only a derived class can be created; the nested clause, column-name and
''' parameter classes all build on this class's ColumnNames and Parameters.
''' </summary>
Public MustInherit Class _EventoREINFApuracaoCPRBDetalhe
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
	''' <summary>
	''' Filter builder for the entity's Query. Each named property adds one equality WhereParameter
	''' on first access and caches it, so reading the same property again returns that object
	''' instead of adding a second filter. To filter the same column twice, use TearOff, which adds
	''' a new parameter on every access.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the owning entity so that parameters are added to its Query and tagged with its
        ''' QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created on first use and reused; it holds only a back-reference to this clause, so one
		''' instance serves every column.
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
		''' The same pattern holds for all seven properties: the first read of Where.NumEvento_evapd
		''' registers a parameter, and a second read returns the cached object without registering
		''' another.
		''' </summary>
		Public ReadOnly Property NumEvento_evapd() As WhereParameter
            Get
                If _NumEvento_evapd_W Is Nothing Then
                    _NumEvento_evapd_W = TearOff.NumEvento_evapd
                End If
                Return _NumEvento_evapd_W
            End Get
        End Property

        Public ReadOnly Property NumApCprbD_evapd() As WhereParameter
            Get
                If _NumApCprbD_evapd_W Is Nothing Then
                    _NumApCprbD_evapd_W = TearOff.NumApCprbD_evapd
                End If
                Return _NumApCprbD_evapd_W
            End Get
        End Property
       
        Public ReadOnly Property ValTotalBruto_evapd() As WhereParameter
            Get
                If _ValTotalBruto_evapd_W Is Nothing Then
                    _ValTotalBruto_evapd_W = TearOff.ValTotalBruto_evapd
                End If
                Return _ValTotalBruto_evapd_W
            End Get
        End Property
       
        Public ReadOnly Property ValBaseCalculoCPRB_evapd() As WhereParameter
            Get
                If _ValBaseCalculoCPRB_evapd_W Is Nothing Then
                    _ValBaseCalculoCPRB_evapd_W = TearOff.ValBaseCalculoCPRB_evapd
                End If
                Return _ValBaseCalculoCPRB_evapd_W
            End Get
        End Property
       
        Public ReadOnly Property ValAdicoesCPRB_evapd() As WhereParameter
            Get
                If _ValAdicoesCPRB_evapd_W Is Nothing Then
                    _ValAdicoesCPRB_evapd_W = TearOff.ValAdicoesCPRB_evapd
                End If
                Return _ValAdicoesCPRB_evapd_W
            End Get
        End Property
       
        Public ReadOnly Property ValExclusoesCPRB_evapd() As WhereParameter
            Get
                If _ValExclusoesCPRB_evapd_W Is Nothing Then
                    _ValExclusoesCPRB_evapd_W = TearOff.ValExclusoesCPRB_evapd
                End If
                Return _ValExclusoesCPRB_evapd_W
            End Get
        End Property
       
        Public ReadOnly Property ValCPRB_evapd() As WhereParameter
            Get
                If _ValCPRB_evapd_W Is Nothing Then
                    _ValCPRB_evapd_W = TearOff.ValCPRB_evapd
                End If
                Return _ValCPRB_evapd_W
            End Get
        End Property
             
		''' <summary>
		''' Per-column caches; Nothing means the named property has not yet added a filter for that
		''' column since the last reset.
		''' </summary>
		Private _NumEvento_evapd_W As WhereParameter = Nothing
		Private _NumApCprbD_evapd_W As WhereParameter = Nothing
		Private _ValTotalBruto_evapd_W As WhereParameter = Nothing
		Private _ValBaseCalculoCPRB_evapd_W As WhereParameter = Nothing
		Private _ValAdicoesCPRB_evapd_W As WhereParameter = Nothing
		Private _ValExclusoesCPRB_evapd_W As WhereParameter = Nothing
		Private _ValCPRB_evapd_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the caches and flushes the Query's where parameters together. Clearing only the
		''' caches would leave old filters in the Query that the properties can no longer reach.
		''' Flushing only the Query would leave the properties returning parameters the Query no
		''' longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumEvento_evapd_W = Nothing
		_NumApCprbD_evapd_W = Nothing
		_ValTotalBruto_evapd_W = Nothing
		_ValBaseCalculoCPRB_evapd_W = Nothing
		_ValAdicoesCPRB_evapd_W = Nothing
		_ValExclusoesCPRB_evapd_W = Nothing
		_ValCPRB_evapd_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

#Region "TearOff's"
		''' <summary>
		''' Uncached factory: each getter builds a new equality WhereParameter for its column and
		''' registers it on the entity's Query under QuerySource, so every read adds another
		''' condition.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumEvento_evapd() As WhereParameter
				Get
					' Pairs the column name with the matching typed parameter from Parameters;
					' Equal is the only operand set here.
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumEvento_evapd, Parameters.NumEvento_evapd, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so even a read made only to inspect
					' the property adds a filter to the Query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumApCprbD_evapd() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumApCprbD_evapd, Parameters.NumApCprbD_evapd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ValTotalBruto_evapd() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ValTotalBruto_evapd, Parameters.ValTotalBruto_evapd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoCPRB_evapd() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ValBaseCalculoCPRB_evapd, Parameters.ValBaseCalculoCPRB_evapd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ValAdicoesCPRB_evapd() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ValAdicoesCPRB_evapd, Parameters.ValAdicoesCPRB_evapd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ValExclusoesCPRB_evapd() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ValExclusoesCPRB_evapd, Parameters.ValExclusoesCPRB_evapd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ValCPRB_evapd() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ValCPRB_evapd, Parameters.ValCPRB_evapd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property


			''' <summary>
			''' Back-reference used to reach the entity and, through it, the Query and QuerySource.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region

	End Class
#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Same caching scheme as WhereClause, but for AggregateParameter objects added with
	''' AddAggregateParameter. Each named property registers its column once, and TearOff registers
	''' a new parameter on every access.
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

		''' <summary>
		''' First read registers the aggregate through TearOff and caches it; later reads return the
		''' cached object until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property NumEvento_evapd() As AggregateParameter
            Get
                If _NumEvento_evapd_W Is Nothing Then
                    _NumEvento_evapd_W = TearOff.NumEvento_evapd
                End If
                Return _NumEvento_evapd_W
            End Get
        End Property

        Public ReadOnly Property NumApCprbD_evapd() As AggregateParameter
            Get
                If _NumApCprbD_evapd_W Is Nothing Then
                    _NumApCprbD_evapd_W = TearOff.NumApCprbD_evapd
                End If
                Return _NumApCprbD_evapd_W
            End Get
        End Property
       
        Public ReadOnly Property ValTotalBruto_evapd() As AggregateParameter
            Get
                If _ValTotalBruto_evapd_W Is Nothing Then
                    _ValTotalBruto_evapd_W = TearOff.ValTotalBruto_evapd
                End If
                Return _ValTotalBruto_evapd_W
            End Get
        End Property
       
        Public ReadOnly Property ValBaseCalculoCPRB_evapd() As AggregateParameter
            Get
                If _ValBaseCalculoCPRB_evapd_W Is Nothing Then
                    _ValBaseCalculoCPRB_evapd_W = TearOff.ValBaseCalculoCPRB_evapd
                End If
                Return _ValBaseCalculoCPRB_evapd_W
            End Get
        End Property
       
        Public ReadOnly Property ValAdicoesCPRB_evapd() As AggregateParameter
            Get
                If _ValAdicoesCPRB_evapd_W Is Nothing Then
                    _ValAdicoesCPRB_evapd_W = TearOff.ValAdicoesCPRB_evapd
                End If
                Return _ValAdicoesCPRB_evapd_W
            End Get
        End Property
       
        Public ReadOnly Property ValExclusoesCPRB_evapd() As AggregateParameter
            Get
                If _ValExclusoesCPRB_evapd_W Is Nothing Then
                    _ValExclusoesCPRB_evapd_W = TearOff.ValExclusoesCPRB_evapd
                End If
                Return _ValExclusoesCPRB_evapd_W
            End Get
        End Property
       
        Public ReadOnly Property ValCPRB_evapd() As AggregateParameter
            Get
                If _ValCPRB_evapd_W Is Nothing Then
                    _ValCPRB_evapd_W = TearOff.ValCPRB_evapd
                End If
                Return _ValCPRB_evapd_W
            End Get
        End Property
       
		''' <summary>
		''' Per-column caches; Nothing means no aggregate has been registered through the named
		''' property since the last reset.
		''' </summary>
		Private _NumEvento_evapd_W As AggregateParameter = Nothing
		Private _NumApCprbD_evapd_W As AggregateParameter = Nothing
		Private _ValTotalBruto_evapd_W As AggregateParameter = Nothing
		Private _ValBaseCalculoCPRB_evapd_W As AggregateParameter = Nothing
		Private _ValAdicoesCPRB_evapd_W As AggregateParameter = Nothing
		Private _ValExclusoesCPRB_evapd_W As AggregateParameter = Nothing
		Private _ValCPRB_evapd_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregates and flushes them from the Query, so the next property read
		''' registers a new aggregate.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumEvento_evapd_W = Nothing
		_NumApCprbD_evapd_W = Nothing
		_ValTotalBruto_evapd_W = Nothing
		_ValBaseCalculoCPRB_evapd_W = Nothing
		_ValAdicoesCPRB_evapd_W = Nothing
		_ValExclusoesCPRB_evapd_W = Nothing
		_ValCPRB_evapd_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Uncached factory: each getter creates an AggregateParameter for its column and adds it
		''' to the Query on every read.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumEvento_evapd() As AggregateParameter
				Get
					' Unlike the where tear-off, no QuerySource and no operand are passed, only
					' the column name and its typed parameter.
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumEvento_evapd, Parameters.NumEvento_evapd)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumApCprbD_evapd() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumApCprbD_evapd, Parameters.NumApCprbD_evapd)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ValTotalBruto_evapd() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ValTotalBruto_evapd, Parameters.ValTotalBruto_evapd)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ValBaseCalculoCPRB_evapd() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ValBaseCalculoCPRB_evapd, Parameters.ValBaseCalculoCPRB_evapd)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ValAdicoesCPRB_evapd() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ValAdicoesCPRB_evapd, Parameters.ValAdicoesCPRB_evapd)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ValExclusoesCPRB_evapd() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ValExclusoesCPRB_evapd, Parameters.ValExclusoesCPRB_evapd)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ValCPRB_evapd() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ValCPRB_evapd, Parameters.ValCPRB_evapd)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
#End Region
		
	End Class
#End Region	

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter and exposes its join conditions per column. Conditions are kept in
	''' the JoinParameter's JoinConditions dictionary, keyed by column text, so asking for the same
	''' column again returns the stored condition instead of adding a duplicate.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause
		Public Sub New( ByVal JParameter As JoinParameter )
		    Me._joinparameter = JParameter
		End Sub
 		
		''' <summary>
		''' Built around the wrapped JoinParameter rather than this clause, so the conditions it
		''' creates land in the same dictionary that AddJoinCondition and ClearJoinConditions use.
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
		''' Forwards the column name to the JoinParameter's result-column list for the joined table;
		''' ClearResultColumn forwards to the matching clear call.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
		    
		    Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)		
		End Sub
		
		Public Sub ClearResultColumn()
		    
		    Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Empties the dictionary and the seven cached conditions together, so no property keeps
		''' returning a condition that is no longer in JoinConditions; the next property read
		''' creates a fresh one.
		''' </summary>
		Protected Sub ClearJoinConditions()
		    
		    Me._joinparameter.JoinConditions.Clear()
		    Me._NumEvento_evapd_J = Nothing
		    Me._NumApCprbD_evapd_J = Nothing
		    Me._ValTotalBruto_evapd_J = Nothing
		    Me._ValBaseCalculoCPRB_evapd_J = Nothing
		    Me._ValAdicoesCPRB_evapd_J = Nothing
		    Me._ValExclusoesCPRB_evapd_J = Nothing
		    Me._ValCPRB_evapd_J = Nothing
		End Sub
		
		''' <summary>
		''' Adds or finds a join condition for the column named by ColumnParameter, optionally
		''' qualified by another join's alias, and returns the condition stored under the resulting
		''' key.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause , _
		                                 ByVal ColumnParameter As UAUADODB.Parameter, _
		                                 Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal
		                                ) As JoinCondition
		             
		    ' Key text comes from the parameter name without its @. For @NumEvento_evapd with no
		    ' FromJoinClause the key is NumEvento_evapd; with a FromJoinClause whose JoinedAlias
		    ' is D it becomes [D].[NumEvento_evapd].
		    Dim ColumnName As String
		    If FromJoinClause Is Nothing Then 
		        ColumnName = ColumnParameter.Name.Replace("@", "") 
		    Else
		        ColumnName = "["&FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "")&"]"               
		    End If		      
		
            Dim obj As JoinCondition
            ' When the key already exists, the stored condition is returned unchanged, so the
            ' Operand argument has no effect on it and it keeps the operand it was created with.
            If Me._joinparameter.JoinConditions.ContainsKey( ColumnName ) Then		    
		       obj = Me._joinparameter.JoinConditions(ColumnName)
		    Else
		       ' The last argument is Nothing here, whereas the TearOff properties pass this
		       ' table's name.
		       obj = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
			   Me._joinparameter.AddJoinCondition(obj)	          
		    End If
		    
		    Return obj
		End Function

		''' <summary>
		''' This cache sits in front of the dictionary lookup and belongs to this JoinClause
		''' instance. ClearJoinConditions resets it along with the dictionary.
		''' </summary>
		Public ReadOnly Property NumEvento_evapd() As JoinCondition
			Get
				If _NumEvento_evapd_J Is Nothing Then
					_NumEvento_evapd_J = TearOff.NumEvento_evapd
				End If
				Return _NumEvento_evapd_J
			End Get
		End Property

		Public ReadOnly Property NumApCprbD_evapd() As JoinCondition
			Get
				If _NumApCprbD_evapd_J Is Nothing Then
					_NumApCprbD_evapd_J = TearOff.NumApCprbD_evapd
				End If
				Return _NumApCprbD_evapd_J
			End Get
		End Property

		Public ReadOnly Property ValTotalBruto_evapd() As JoinCondition
			Get
				If _ValTotalBruto_evapd_J Is Nothing Then
					_ValTotalBruto_evapd_J = TearOff.ValTotalBruto_evapd
				End If
				Return _ValTotalBruto_evapd_J
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoCPRB_evapd() As JoinCondition
			Get
				If _ValBaseCalculoCPRB_evapd_J Is Nothing Then
					_ValBaseCalculoCPRB_evapd_J = TearOff.ValBaseCalculoCPRB_evapd
				End If
				Return _ValBaseCalculoCPRB_evapd_J
			End Get
		End Property

		Public ReadOnly Property ValAdicoesCPRB_evapd() As JoinCondition
			Get
				If _ValAdicoesCPRB_evapd_J Is Nothing Then
					_ValAdicoesCPRB_evapd_J = TearOff.ValAdicoesCPRB_evapd
				End If
				Return _ValAdicoesCPRB_evapd_J
			End Get
		End Property

		Public ReadOnly Property ValExclusoesCPRB_evapd() As JoinCondition
			Get
				If _ValExclusoesCPRB_evapd_J Is Nothing Then
					_ValExclusoesCPRB_evapd_J = TearOff.ValExclusoesCPRB_evapd
				End If
				Return _ValExclusoesCPRB_evapd_J
			End Get
		End Property

		Public ReadOnly Property ValCPRB_evapd() As JoinCondition
			Get
				If _ValCPRB_evapd_J Is Nothing Then
					_ValCPRB_evapd_J = TearOff.ValCPRB_evapd
				End If
				Return _ValCPRB_evapd_J
			End Get
		End Property
		
#Region "JoinParameter's TearOff"
		''' <summary>
		''' Looks up or creates each column's condition in the JoinParameter's dictionary, keyed by
		''' the bare column name from ColumnNames.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property NumEvento_evapd() As JoinCondition
			Get
				
				Dim obj As JoinCondition
				' The bare column name matches the key AddJoinCondition builds when FromJoinClause
				' is Nothing. A call there with Parameters.NumEvento_evapd therefore returns this
				' same condition, and the reverse also holds.
				If Me._clause.JoinConditions.ContainsKey( ColumnNames.NumEvento_evapd ) Then
					obj = Me._clause.JoinConditions( ColumnNames.NumEvento_evapd )
				Else
					' Equal is the operand for a newly created condition; the last argument
					' carries the same text as QuerySource.
					obj = New JoinCondition(ColumnNames.NumEvento_evapd, Parameters.NumEvento_evapd, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINFApuracaoCPRBDetalhe" )
					Me._clause.AddJoinCondition( obj )
				End If

				Return obj
				
			End Get
		End Property

		Public ReadOnly Property NumApCprbD_evapd() As JoinCondition
			Get
				
				Dim obj As JoinCondition
				If Me._clause.JoinConditions.ContainsKey( ColumnNames.NumApCprbD_evapd ) Then
					obj = Me._clause.JoinConditions( ColumnNames.NumApCprbD_evapd )
				Else
					obj = New JoinCondition(ColumnNames.NumApCprbD_evapd, Parameters.NumApCprbD_evapd, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINFApuracaoCPRBDetalhe" )
					Me._clause.AddJoinCondition( obj )
				End If

				Return obj
				
			End Get
		End Property

		Public ReadOnly Property ValTotalBruto_evapd() As JoinCondition
			Get
				
				Dim obj As JoinCondition
				If Me._clause.JoinConditions.ContainsKey( ColumnNames.ValTotalBruto_evapd ) Then
					obj = Me._clause.JoinConditions( ColumnNames.ValTotalBruto_evapd )
				Else
					obj = New JoinCondition(ColumnNames.ValTotalBruto_evapd, Parameters.ValTotalBruto_evapd, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINFApuracaoCPRBDetalhe" )
					Me._clause.AddJoinCondition( obj )
				End If

				Return obj
				
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoCPRB_evapd() As JoinCondition
			Get
				
				Dim obj As JoinCondition
				If Me._clause.JoinConditions.ContainsKey( ColumnNames.ValBaseCalculoCPRB_evapd ) Then
					obj = Me._clause.JoinConditions( ColumnNames.ValBaseCalculoCPRB_evapd )
				Else
					obj = New JoinCondition(ColumnNames.ValBaseCalculoCPRB_evapd, Parameters.ValBaseCalculoCPRB_evapd, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINFApuracaoCPRBDetalhe" )
					Me._clause.AddJoinCondition( obj )
				End If

				Return obj
				
			End Get
		End Property

		Public ReadOnly Property ValAdicoesCPRB_evapd() As JoinCondition
			Get
				
				Dim obj As JoinCondition
				If Me._clause.JoinConditions.ContainsKey( ColumnNames.ValAdicoesCPRB_evapd ) Then
					obj = Me._clause.JoinConditions( ColumnNames.ValAdicoesCPRB_evapd )
				Else
					obj = New JoinCondition(ColumnNames.ValAdicoesCPRB_evapd, Parameters.ValAdicoesCPRB_evapd, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINFApuracaoCPRBDetalhe" )
					Me._clause.AddJoinCondition( obj )
				End If

				Return obj
				
			End Get
		End Property

		Public ReadOnly Property ValExclusoesCPRB_evapd() As JoinCondition
			Get
				
				Dim obj As JoinCondition
				If Me._clause.JoinConditions.ContainsKey( ColumnNames.ValExclusoesCPRB_evapd ) Then
					obj = Me._clause.JoinConditions( ColumnNames.ValExclusoesCPRB_evapd )
				Else
					obj = New JoinCondition(ColumnNames.ValExclusoesCPRB_evapd, Parameters.ValExclusoesCPRB_evapd, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINFApuracaoCPRBDetalhe" )
					Me._clause.AddJoinCondition( obj )
				End If

				Return obj
				
			End Get
		End Property

		Public ReadOnly Property ValCPRB_evapd() As JoinCondition
			Get
				
				Dim obj As JoinCondition
				If Me._clause.JoinConditions.ContainsKey( ColumnNames.ValCPRB_evapd ) Then
					obj = Me._clause.JoinConditions( ColumnNames.ValCPRB_evapd )
				Else
					obj = New JoinCondition(ColumnNames.ValCPRB_evapd, Parameters.ValCPRB_evapd, "", WhereParameter.Operand.Equal, False, Nothing, "EventoREINFApuracaoCPRBDetalhe" )
					Me._clause.AddJoinCondition( obj )
				End If

				Return obj
				
			End Get
		End Property


			Private _clause as JoinParameter
		End Class
		#End Region
	    
	    ''' <summary>
	    ''' Per-clause caches of the conditions returned by the named properties;
	    ''' ClearJoinConditions sets them all back to Nothing.
	    ''' </summary>
	    Private _NumEvento_evapd_J As JoinCondition = Nothing
	    Private _NumApCprbD_evapd_J As JoinCondition = Nothing
	    Private _ValTotalBruto_evapd_J As JoinCondition = Nothing
	    Private _ValBaseCalculoCPRB_evapd_J As JoinCondition = Nothing
	    Private _ValAdicoesCPRB_evapd_J As JoinCondition = Nothing
	    Private _ValExclusoesCPRB_evapd_J As JoinCondition = Nothing
	    Private _ValCPRB_evapd_J As JoinCondition = Nothing

	    ''' <summary>
	    ''' The JoinParameter handed in by the constructor; JoinsProxy passes what its base list
	    ''' holds for the alias.
	    ''' </summary>
	    Private _joinparameter As JoinParameter 
	    Private _tearOff As TearOffJoinParameter
	    
	End Class

#End Region	

#Region "Constructor"
    ''' <summary>
    ''' QuerySource is the table name used in every SQL text built below, and the tag given to where
    ''' parameters.
    ''' </summary>
    Public Sub New() 
        Me.QuerySource = "EventoREINFApuracaoCPRBDetalhe"
    End Sub
#End Region	

    ''' <summary>
    ''' One MyFields per entity, created with the object; every typed property passes one of its
    ''' slots to GetField together with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' Adds a blank row through the base class with no validation; the overload taking an Info
    ''' object looks up the key first.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()		
    End Sub
	
    ''' <summary>
    ''' Loads every row and column of the table and returns the LoadFromSql result; no parameters
    ''' are needed, so parametros stays Nothing.
    ''' </summary>
    Public Function LoadAll() As Boolean
    
        Dim parametros As ListDictionary = Nothing      
      
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)      
    End Function
    
	''' <summary>
	''' Loads the row with the given key pair and returns the base LoadFromSql result. Parameters
	''' are added in the order NumApCprbD_evapd, NumEvento_evapd, the same order used by
	''' GetPrimaryKeyFields and GetDeleteCommand.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey( ByVal NumApCprbD_evapd As Int32,  ByVal NumEvento_evapd As Int64) As Boolean

		Dim parametros As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""
		
        parametros.Add(_EventoREINFApuracaoCPRBDetalhe.Parameters.NumApCprbD_evapd, NumApCprbD_evapd)
		parametros.Add(_EventoREINFApuracaoCPRBDetalhe.Parameters.NumEvento_evapd, NumEvento_evapd)

		' Text built from the parameter list starts the statement, and the SELECT is appended
		' after it.
		Dim _SQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' wherePrimaryKey is still empty at this point, so this text ends with WHERE. The key
		' condition is appended only in the LoadFromSql call below, after the next line fills the
		' variable.
		_SQL &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
		wherePrimaryKey = MyBase.GetWherePrimaryKey()



		Return MyBase.LoadFromSql(_SQL & wherePrimaryKey, parametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

#Region "ColumnNames"
	''' <summary>
	''' Constants equal to the column names. They are the keys for GetField, IsColumnNull,
	''' SetColumnNull and the join dictionary, and each one equals the matching Parameters name
	''' without its @.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
		
		Public Const NumEvento_evapd As String = "NumEvento_evapd"
		Public Const NumApCprbD_evapd As String = "NumApCprbD_evapd"
		Public Const ValTotalBruto_evapd As String = "ValTotalBruto_evapd"
		Public Const ValBaseCalculoCPRB_evapd As String = "ValBaseCalculoCPRB_evapd"
		Public Const ValAdicoesCPRB_evapd As String = "ValAdicoesCPRB_evapd"
		Public Const ValExclusoesCPRB_evapd As String = "ValExclusoesCPRB_evapd"
		Public Const ValCPRB_evapd As String = "ValCPRB_evapd"

	End Class
	
	''' <summary>
	''' Creates the COM-visible column-name object on the first call and returns that same instance
	''' on every later call.
	''' </summary>
	Public Function ColumnNamesCOM() As EventoREINFApuracaoCPRBDetalheColumnNames
    
		If ry Is Nothing Then
	        ry = New EventoREINFApuracaoCPRBDetalheColumnNames()       
	    End If
		
		Return ry
		
	End Function
		
	Private ry as EventoREINFApuracaoCPRBDetalheColumnNames
	
	''' <summary>
	''' Exposes the same names to COM callers through read-only properties, because the nested
	''' ColumnNames class is marked not visible to COM and holds only constants.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()>
    Public Class EventoREINFApuracaoCPRBDetalheColumnNames		
    
		Public ReadOnly Property NumEvento_evapd As String
			Get
				Return ColumnNames.NumEvento_evapd
			End Get
		End Property

		Public ReadOnly Property NumApCprbD_evapd As String
			Get
				Return ColumnNames.NumApCprbD_evapd
			End Get
		End Property

		Public ReadOnly Property ValTotalBruto_evapd As String
			Get
				Return ColumnNames.ValTotalBruto_evapd
			End Get
		End Property

		Public ReadOnly Property ValBaseCalculoCPRB_evapd As String
			Get
				Return ColumnNames.ValBaseCalculoCPRB_evapd
			End Get
		End Property

		Public ReadOnly Property ValAdicoesCPRB_evapd As String
			Get
				Return ColumnNames.ValAdicoesCPRB_evapd
			End Get
		End Property

		Public ReadOnly Property ValExclusoesCPRB_evapd As String
			Get
				Return ColumnNames.ValExclusoesCPRB_evapd
			End Get
		End Property

		Public ReadOnly Property ValCPRB_evapd As String
			Get
				Return ColumnNames.ValCPRB_evapd
			End Get
		End Property

    
	End Class
#End Region	

#Region "Fields"
	''' <summary>
	''' Holds one Field slot per column; the typed properties hand each slot to GetField along with
	''' the column name.
	''' </summary>
	Private Class MyFields

		Private _NumEvento_evapd As UAUADODB.Field
		Private _NumApCprbD_evapd As UAUADODB.Field
		Private _ValTotalBruto_evapd As UAUADODB.Field
		Private _ValBaseCalculoCPRB_evapd As UAUADODB.Field
		Private _ValAdicoesCPRB_evapd As UAUADODB.Field
		Private _ValExclusoesCPRB_evapd As UAUADODB.Field
		Private _ValCPRB_evapd As UAUADODB.Field

		Public Property NumEvento_evapd As UAUADODB.Field
			Get
				Return _NumEvento_evapd
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumEvento_evapd = value
			End Set
		End Property

		Public Property NumApCprbD_evapd As UAUADODB.Field
			Get
				Return _NumApCprbD_evapd
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumApCprbD_evapd = value
			End Set
		End Property

		Public Property ValTotalBruto_evapd As UAUADODB.Field
			Get
				Return _ValTotalBruto_evapd
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValTotalBruto_evapd = value
			End Set
		End Property

		Public Property ValBaseCalculoCPRB_evapd As UAUADODB.Field
			Get
				Return _ValBaseCalculoCPRB_evapd
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValBaseCalculoCPRB_evapd = value
			End Set
		End Property

		Public Property ValAdicoesCPRB_evapd As UAUADODB.Field
			Get
				Return _ValAdicoesCPRB_evapd
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValAdicoesCPRB_evapd = value
			End Set
		End Property

		Public Property ValExclusoesCPRB_evapd As UAUADODB.Field
			Get
				Return _ValExclusoesCPRB_evapd
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValExclusoesCPRB_evapd = value
			End Set
		End Property

		Public Property ValCPRB_evapd As UAUADODB.Field
			Get
				Return _ValCPRB_evapd
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValCPRB_evapd = value
			End Set
		End Property

	End Class
#End Region

#Region "Properties" 
	''' <summary>
	''' Each typed property reads or writes the current row through the base helpers. Long
	''' converters are used here, the integer ones for NumApCprbD_evapd and the double ones for the
	''' five amounts. There is no null handling at this level; the s_ properties add it.
	''' </summary>
	Public Overridable Property NumEvento_evapd As Int64
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.NumEvento_evapd, ColumnNames.NumEvento_evapd))
		End Get
		Set
			MyBase.SetLong(MyBase.GetField(fields.NumEvento_evapd, ColumnNames.NumEvento_evapd), value)
		End Set
	End Property

	Public Overridable Property NumApCprbD_evapd As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumApCprbD_evapd, ColumnNames.NumApCprbD_evapd))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumApCprbD_evapd, ColumnNames.NumApCprbD_evapd), value)
		End Set
	End Property

	Public Overridable Property ValTotalBruto_evapd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValTotalBruto_evapd, ColumnNames.ValTotalBruto_evapd))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValTotalBruto_evapd, ColumnNames.ValTotalBruto_evapd), value)
		End Set
	End Property

	Public Overridable Property ValBaseCalculoCPRB_evapd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseCalculoCPRB_evapd, ColumnNames.ValBaseCalculoCPRB_evapd))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValBaseCalculoCPRB_evapd, ColumnNames.ValBaseCalculoCPRB_evapd), value)
		End Set
	End Property

	Public Overridable Property ValAdicoesCPRB_evapd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValAdicoesCPRB_evapd, ColumnNames.ValAdicoesCPRB_evapd))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValAdicoesCPRB_evapd, ColumnNames.ValAdicoesCPRB_evapd), value)
		End Set
	End Property

	Public Overridable Property ValExclusoesCPRB_evapd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValExclusoesCPRB_evapd, ColumnNames.ValExclusoesCPRB_evapd))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValExclusoesCPRB_evapd, ColumnNames.ValExclusoesCPRB_evapd), value)
		End Set
	End Property

	Public Overridable Property ValCPRB_evapd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValCPRB_evapd, ColumnNames.ValCPRB_evapd))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.ValCPRB_evapd, ColumnNames.ValCPRB_evapd), value)
		End Set
	End Property


	''' <summary>
	''' String view of the column, in which a database null reads as an empty string and an empty
	''' string writes a null. For example, setting "" calls SetColumnNull and the getter then
	''' returns String.Empty; setting "123" goes through SetLongAsString and then the typed setter.
	''' </summary>
	Public Overridable Property s_NumEvento_evapd As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumEvento_evapd) Then
				Return String.Empty
			Else
										
				Return MyBase.GetLongAsString(MyBase.GetField(fields.NumEvento_evapd, ColumnNames.NumEvento_evapd))
    		End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumEvento_evapd)
			Else
				' Non-empty text is converted by the base class and stored through the typed
				' property, the same path as a direct assignment.
				Me.NumEvento_evapd = MyBase.SetLongAsString(value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Same null mapping as s_NumEvento_evapd, with the integer converters for the Int32 column.
	''' </summary>
	Public Overridable Property s_NumApCprbD_evapd As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumApCprbD_evapd) Then
				Return String.Empty
			Else
										
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumApCprbD_evapd, ColumnNames.NumApCprbD_evapd))
    		End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumApCprbD_evapd)
			Else
				Me.NumApCprbD_evapd = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Same mapping for the Double amounts; the three string properties that follow repeat it for
	''' their own columns.
	''' </summary>
	Public Overridable Property s_ValTotalBruto_evapd As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValTotalBruto_evapd) Then
				Return String.Empty
			Else
										
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValTotalBruto_evapd, ColumnNames.ValTotalBruto_evapd))
    		End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ValTotalBruto_evapd)
			Else
				Me.ValTotalBruto_evapd = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_ValBaseCalculoCPRB_evapd As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValBaseCalculoCPRB_evapd) Then
				Return String.Empty
			Else
										
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValBaseCalculoCPRB_evapd, ColumnNames.ValBaseCalculoCPRB_evapd))
    		End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ValBaseCalculoCPRB_evapd)
			Else
				Me.ValBaseCalculoCPRB_evapd = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_ValAdicoesCPRB_evapd As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValAdicoesCPRB_evapd) Then
				Return String.Empty
			Else
										
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValAdicoesCPRB_evapd, ColumnNames.ValAdicoesCPRB_evapd))
    		End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ValAdicoesCPRB_evapd)
			Else
				Me.ValAdicoesCPRB_evapd = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_ValExclusoesCPRB_evapd As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValExclusoesCPRB_evapd) Then
				Return String.Empty
			Else
										
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValExclusoesCPRB_evapd, ColumnNames.ValExclusoesCPRB_evapd))
    		End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ValExclusoesCPRB_evapd)
			Else
				Me.ValExclusoesCPRB_evapd = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_ValCPRB_evapd As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValCPRB_evapd) Then
				Return String.Empty
			Else
										
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValCPRB_evapd, ColumnNames.ValCPRB_evapd))
    		End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ValCPRB_evapd)
			Else
				Me.ValCPRB_evapd = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	
#End Region

	''' <summary>
	''' Created on first access and kept, so every Where.X call works on the same clause and its
	''' caches.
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
	''' Created on first access and kept, so aggregates registered through the named properties are
	''' cached across calls.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = new AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property	
	
	Private _whereClause as WhereClause = Nothing
	Private _aggregateClause as AggregateClause = Nothing	

	''' <summary>
	''' Builds a parameterised INSERT that names every column from CreateParameters and has one
	''' positional ? per parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
    
        Dim sbSet As System.Text.StringBuilder = new System.Text.StringBuilder()
        Dim sbValues As System.Text.StringBuilder = new System.Text.StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
         
        ' The column list and the placeholder list grow together, so the nth ? binds the nth
        ' parameter.
        For Each p As UAUADODB.Parameter In cmd.Parameters       
            sbSet.Append("[")
            sbSet.Append(p.Name.Replace("@", ""))
            sbSet.Append("],")
			sbValues.Append("?,")
        Next

		' ToString(0, Length - 1) drops the trailing comma. With the seven parameters the values
		' part is ?,?,?,?,?,?,? and the column part begins [NumEvento_evapd],[NumApCprbD_evapd].
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbSet.ToString(0, sbSet.Length -1), sbValues.ToString(0, sbValues.Length -1))		
		
		Return cmd
		
   End Function

	''' <summary>
	''' All seven parameters are appended in CreateParameters order before the base class builds the
	''' UPDATE text from that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
           
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText    
	    
        Me.CreateParameters(cmd)

		'Monta a string de UPDATE
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
		
   End Function
   
	''' <summary>
	''' Appends only the two key parameters, in GetPrimaryKeyFields order, and takes the WHERE text
	''' from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim sbWhere As New System.Text.StringBuilder
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText    
		cmd.Parameters.Append(Parameters.NumApCprbD_evapd) 
		cmd.Parameters.Append(Parameters.NumEvento_evapd) 
		' The parameter declaration text starts the command, and the DELETE statement is appended
		' to it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
			
		Return cmd
			
	End Function
	
	''' <summary>
	''' Fixes the column order shared by insert and update. Adding a column takes a ColumnNames
	''' constant, a Parameters property and a line here.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
         
		cmd.Parameters.Append(Parameters.NumEvento_evapd) 
		cmd.Parameters.Append(Parameters.NumApCprbD_evapd) 
		cmd.Parameters.Append(Parameters.ValTotalBruto_evapd) 
		cmd.Parameters.Append(Parameters.ValBaseCalculoCPRB_evapd) 
		cmd.Parameters.Append(Parameters.ValAdicoesCPRB_evapd) 
		cmd.Parameters.Append(Parameters.ValExclusoesCPRB_evapd) 
		cmd.Parameters.Append(Parameters.ValCPRB_evapd) 
		
    End Sub
	
#Region "Parameters"
	''' <summary>
	''' Every property calls CriaADODBAParameter on each access instead of storing a parameter, so
	''' each command or condition gets the result of its own call. Names are the column name with an
	''' @ prefix, which AddJoinCondition and GetInsertCommand strip off again.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>  
    Public Class Parameters
		
		Public Shared ReadOnly Property NumEvento_evapd As UAUADODB.Parameter
			Get
				' BigInt matches the Int64 NumEvento_evapd property; NumApCprbD_evapd below uses
				' Int for its Int32.
				Return UAUADODBUtil.CriaADODBAParameter("@NumEvento_evapd", System.Data.SqlDbType.BigInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumApCprbD_evapd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumApCprbD_evapd", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValTotalBruto_evapd As UAUADODB.Parameter
			Get
				' The five amounts are all passed as adDouble, matching their Double properties.
				Return UAUADODBUtil.CriaADODBAParameter("@ValTotalBruto_evapd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValBaseCalculoCPRB_evapd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValBaseCalculoCPRB_evapd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValAdicoesCPRB_evapd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValAdicoesCPRB_evapd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValExclusoesCPRB_evapd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValExclusoesCPRB_evapd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property ValCPRB_evapd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValCPRB_evapd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

	End Class
#End Region	

	''' <summary>
	''' Key order is NumApCprbD_evapd then NumEvento_evapd, the same order as the key arguments of
	''' LoadByPrimaryKey, Delete and ValidaDELETE.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
	    Return new String() { ColumnNames.NumApCprbD_evapd,  ColumnNames.NumEvento_evapd }
    End Function

#Region "Primary Key / Identificador(es) da tabela EventoREINFApuracaoCPRBDetalhe"

	''' <summary>
	''' Moves the cursor to row Index, counted from zero, by rewinding and stepping forward;
	''' out-of-range values are clamped to the first or last row. With RowCount 5, Index 7 rewinds
	''' and steps 4 times to the last row, Index 3 steps 3 times, and Index 0 or -1 stays on the
	''' first row.
	''' </summary>
	public Sub Item(ByVal Index as Integer)
	    Dim nIndex as integer
	    'limita o index ao toatal de registro
	    If Index >= Me.RowCount
	        Me.Rewind()
	        ' Because the For loop includes both ends, a limit of RowCount - 2 gives RowCount - 1
	        ' steps, which lands on the last row.
	        Dim last as Integer = Me.RowCount - 2
	        For nIndex = 0 To last
	            Me.MoveNext
	        Next
	        Return 'ultimo registro
	    End If
	    
	    If Index <= 0
	        Me.Rewind()
	        Return 'se menor que zero, primeiro registro
	    End If
	    
	    Me.Rewind()
	    ' A limit of Index - 1 gives Index steps from the first row.
	    Dim limite as Integer = Index -1
	    
	    For nIndex = 0 To limite
	        Me.MoveNext
	    Next
	End Sub
#End Region

#Region "Joins"
    ''' <summary>
    ''' Created by Joins on first access and handed to the Query once, so later accesses return the
    ''' list the Query already uses.
    ''' </summary>
    Dim _joins As JoinsProxy = Nothing
    
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property	
	
	<System.Runtime.InteropServices.ComVisible(false)>
    Public Class JoinsProxy	    
        Inherits ListJoinsParameter
		
		''' <summary>
		''' Returns a new JoinClause around the stored join for the alias on every call, or Nothing
		''' when no join has that alias. The JoinClause caches are therefore per wrapper, while the
		''' join conditions live in the JoinParameter.
		''' </summary>
		Public Default ReadOnly Property Arg( ByVal JoinedAlias As String ) As JoinClause
			Get
				If MyBase.Contains( JoinedAlias ) Then
					Return New JoinClause( MyBase.Item(JoinedAlias) )
				Else
					Return Nothing
				End If
			End Get
		End Property		
	End Class	
#End Region	
    
#Region "Validacao - Dados"
    ''' <summary>
    ''' Checks run before AddNew, Insert and Alter touch any data; Throw inside the Catch rethrows
    ''' the same exception with its stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objEventoREINFApuracaoCPRBDetalheInfo as EventoREINFApuracaoCPRBDetalheInfo)
        Try
            ValidaDadosNotNull( objEventoREINFApuracaoCPRBDetalheInfo )
         Catch ex As Exception
            Throw
        End Try
    End Sub          

    Private Sub ValidaDELETE( ByVal NumApCprbD_evapd As Int32,  ByVal NumEvento_evapd As Int64)


            
    End Sub          
    
    Private Sub ValidaDadosNotNull(ByVal objEventoREINFApuracaoCPRBDetalheInfo as EventoREINFApuracaoCPRBDetalheInfo)
        Dim STRERROR As String = ""

           
        Try
            If STRERROR <> "" Then
                Throw New ExceptionValoresInvalidos("", STRERROR)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "EventoREINFApuracaoCPRBDetalheInfo - Add/Insert/Update/Delete"
    ''' <summary>
    ''' Writes the Info values into the loaded row with the same key if there is one, otherwise into
    ''' a new row. With rows loaded, FindByPrimaryKey positions on the key, and EOF afterwards means
    ''' no match, so a row is added. If a match is found, the current row is overwritten in memory;
    ''' with no rows loaded, a row is added directly.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objEventoREINFApuracaoCPRBDetalheInfo as EventoREINFApuracaoCPRBDetalheInfo)
        Try
			
            ValidaDados(objEventoREINFApuracaoCPRBDetalheInfo)
            If Me.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objEventoREINFApuracaoCPRBDetalheInfo)
				If Me.DefaultView.EOF Then
				MyBase.AddNew()
				End If
			Else
			MyBase.AddNew()
			End If
			
			
			' All seven columns are assigned, key included, so a found row receives the same key
			' again and a new row gets its key here.
			Me.NumEvento_evapd = objEventoREINFApuracaoCPRBDetalheInfo.NumEvento_evapd ' bigint
			Me.NumApCprbD_evapd = objEventoREINFApuracaoCPRBDetalheInfo.NumApCprbD_evapd ' int
			Me.ValTotalBruto_evapd = objEventoREINFApuracaoCPRBDetalheInfo.ValTotalBruto_evapd ' decimal
			Me.ValBaseCalculoCPRB_evapd = objEventoREINFApuracaoCPRBDetalheInfo.ValBaseCalculoCPRB_evapd ' decimal
			Me.ValAdicoesCPRB_evapd = objEventoREINFApuracaoCPRBDetalheInfo.ValAdicoesCPRB_evapd ' decimal
			Me.ValExclusoesCPRB_evapd = objEventoREINFApuracaoCPRBDetalheInfo.ValExclusoesCPRB_evapd ' decimal
			Me.ValCPRB_evapd = objEventoREINFApuracaoCPRBDetalheInfo.ValCPRB_evapd ' decimal			
        Catch ex As Exception
            Throw
        End Try	
    End Sub
    
    ''' <summary>
    ''' Validates first, then passes the Info object to the base Insert.
    ''' </summary>
    Public Sub Insert(ByVal objEventoREINFApuracaoCPRBDetalheInfo as EventoREINFApuracaoCPRBDetalheInfo)
        Try	
            ValidaDados(objEventoREINFApuracaoCPRBDetalheInfo)
            MyBase.Insert(objEventoREINFApuracaoCPRBDetalheInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    
    ''' <summary>
    ''' Validates first, then passes the Info object to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objEventoREINFApuracaoCPRBDetalheInfo as EventoREINFApuracaoCPRBDetalheInfo)
        Try	
            ValidaDados(objEventoREINFApuracaoCPRBDetalheInfo)
            MyBase.Alter(objEventoREINFApuracaoCPRBDetalheInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub 
	
	''' <summary>
	''' Builds an Info object that holds only the two key values and passes it to the Info overload,
	''' which deletes the row in the database and in memory.
	''' </summary>
	Public Sub Delete(ByVal NumApCprbD_evapd As Int32, ByVal NumEvento_evapd As Int64)
        Try
		    Call ValidaDELETE( NumApCprbD_evapd , NumEvento_evapd )
            Dim objEventoREINFApuracaoCPRBDetalheInfo as New EventoREINFApuracaoCPRBDetalheInfo()
            objEventoREINFApuracaoCPRBDetalheInfo.NumApCprbD_evapd  = NumApCprbD_evapd 
			objEventoREINFApuracaoCPRBDetalheInfo.NumEvento_evapd  = NumEvento_evapd 

            Delete(objEventoREINFApuracaoCPRBDetalheInfo)

        Catch ex As Exception
            Throw
        End Try
	End Sub
	
	''' <summary>
	''' Deletes through the base class, then, when rows are loaded, removes the same key from the
	''' in-memory recordset so the loaded data matches the table.
	''' </summary>
	Public Sub Delete(ByVal objEventoREINFApuracaoCPRBDetalheInfo as EventoREINFApuracaoCPRBDetalheInfo)
        Dim objX as New EventoREINFApuracaoCPRBDetalhe()
        Try
            ValidaDELETE( objEventoREINFApuracaoCPRBDetalheInfo.NumApCprbD_evapd , objEventoREINFApuracaoCPRBDetalheInfo.NumEvento_evapd )

            MyBase.Delete(objEventoREINFApuracaoCPRBDetalheInfo)


        If Me.RowCount <> 0 Then
            ' Position and filter are saved before FindByPrimaryKey moves the cursor, and
            ' RestaurarPosicaoFiltro puts them back after the row is removed.
            Call  ArmazenarPosicaoEFiltro()
            ' A fresh Info object carries only the key, which is all the lookup uses.
            Dim oEventoREINFApuracaoCPRBDetalheInfo as EventoREINFApuracaoCPRBDetalheInfo = New EventoREINFApuracaoCPRBDetalheInfo

			oEventoREINFApuracaoCPRBDetalheInfo.NumApCprbD_evapd = objEventoREINFApuracaoCPRBDetalheInfo.NumApCprbD_evapd
			oEventoREINFApuracaoCPRBDetalheInfo.NumEvento_evapd = objEventoREINFApuracaoCPRBDetalheInfo.NumEvento_evapd
            MyBase.FindByPrimaryKey(oEventoREINFApuracaoCPRBDetalheInfo)
            If Not Me.DefaultView.EOF Then
               ' Both calls act only on the current row, the one FindByPrimaryKey positioned on.
               Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
               Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
            End If
            Call  RestaurarPosicaoFiltro()
        End If
		
        Catch ex As Exception
            Throw
        End Try
	End Sub	

	''' <summary>
	''' Copies the current row's seven typed values into a new Info object, the reverse of what
	''' AddNew(Info) does.
	''' </summary>
	Public Function GetInfoData() As EventoREINFApuracaoCPRBDetalheInfo
		Dim objEventoREINFApuracaoCPRBDetalheInfo As New EventoREINFApuracaoCPRBDetalheInfo        
        ' The object is filled unless EOF or BOF is true, which in ADO means there is no current
        ' row. Then the returned object keeps its default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objEventoREINFApuracaoCPRBDetalheInfo.NumEvento_evapd = Me.NumEvento_evapd
			objEventoREINFApuracaoCPRBDetalheInfo.NumApCprbD_evapd = Me.NumApCprbD_evapd
			objEventoREINFApuracaoCPRBDetalheInfo.ValTotalBruto_evapd = Me.ValTotalBruto_evapd
			objEventoREINFApuracaoCPRBDetalheInfo.ValBaseCalculoCPRB_evapd = Me.ValBaseCalculoCPRB_evapd
			objEventoREINFApuracaoCPRBDetalheInfo.ValAdicoesCPRB_evapd = Me.ValAdicoesCPRB_evapd
			objEventoREINFApuracaoCPRBDetalheInfo.ValExclusoesCPRB_evapd = Me.ValExclusoesCPRB_evapd
			objEventoREINFApuracaoCPRBDetalheInfo.ValCPRB_evapd = Me.ValCPRB_evapd
		End If
		Return objEventoREINFApuracaoCPRBDetalheInfo
	End Function
#End Region	

End Class
