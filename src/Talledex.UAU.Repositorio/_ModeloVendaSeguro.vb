' Maps the ModeloVendaSeguro table to a row-set entity built on SqlClientEntity, with typed and
' string accessors for seven columns keyed by Num_mvseg and Tipo_mvseg. The nested WhereClause,
' AggregateClause and JoinClause classes build filter, aggregate and join entries on the entity's
' Query, and each one caches the entries it creates until a reset. The Parameters class supplies
' fresh ADO parameter objects that the insert, update, delete and load paths append to their
' commands. The Info-based AddNew, Insert, Alter and Delete methods run the not-null check before
' calling the base class, and GetInfoData copies the current row back into an Info object.
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices

Public MustInherit Class _ModeloVendaSeguro
        Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. The entity's typed properties pass each slot, with
    ''' its column name, to the base GetField, so this object stays tied to the entity instance that
    ''' created it.
    ''' </summary>
    Private Class MyFields
        Private _Num_mvseg As UAUADODB.Field
        Private _Tipo_mvseg As UAUADODB.Field
        Private _PorTaxa_mvseg As UAUADODB.Field
        Private _Valor_mvseg As UAUADODB.Field
        Private _UsrCad_mvseg As UAUADODB.Field
        Private _DataCad_mvseg As UAUADODB.Field
        Private _Cap_mvseg As UAUADODB.Field
        
        Public Property [Num_mvseg]() As UAUADODB.Field
            Get
                Return _Num_mvseg
            End Get
            Set
                _Num_mvseg = Value
            End Set
        End Property
        
        Public Property [Tipo_mvseg]() As UAUADODB.Field
            Get
                Return _Tipo_mvseg
            End Get
            Set
                _Tipo_mvseg = Value
            End Set
        End Property
        
        Public Property [PorTaxa_mvseg]() As UAUADODB.Field
            Get
                Return _PorTaxa_mvseg
            End Get
            Set
                _PorTaxa_mvseg = Value
            End Set
        End Property
        
        Public Property [Valor_mvseg]() As UAUADODB.Field
            Get
                Return _Valor_mvseg
            End Get
            Set
                _Valor_mvseg = Value
            End Set
        End Property
        
        Public Property [UsrCad_mvseg]() As UAUADODB.Field
            Get
                Return _UsrCad_mvseg
            End Get
            Set
                _UsrCad_mvseg = Value
            End Set
        End Property
        
        Public Property [DataCad_mvseg]() As UAUADODB.Field
            Get
                Return _DataCad_mvseg
            End Get
            Set
                _DataCad_mvseg = Value
            End Set
        End Property
        
        Public Property [Cap_mvseg]() As UAUADODB.Field
            Get
                Return _Cap_mvseg
            End Get
            Set
                _Cap_mvseg = Value
            End Set
        End Property
        
    End Class

 
		#Region "ModeloVendaSeguroColumnNames"
 	''' <summary>
 	''' Compile-time constants for the seven column names. The where, aggregate and join builders
 	''' use them as column keys, and the property getters and null checks use the same text, so
 	''' renaming a column means changing each of these places.
 	''' </summary>
 	<ComVisible(False)> _
    Public Class ColumnNames
        
        Public Const [Num_mvseg] As String = "Num_mvseg"
        Public Const [Tipo_mvseg] As String = "Tipo_mvseg"
        Public Const [PorTaxa_mvseg] As String = "PorTaxa_mvseg"
        Public Const [Valor_mvseg] As String = "Valor_mvseg"
        Public Const [UsrCad_mvseg] As String = "UsrCad_mvseg"
        Public Const [DataCad_mvseg] As String = "DataCad_mvseg"
        Public Const [Cap_mvseg] As String = "Cap_mvseg"
        
    End Class

    ''' <summary>
    '''  	Represent the name of non-constant columns.
    '''     It allows for Intellisense at compile time, and also allow for refactor. 
    ''' </summary>
    ''' <remarks>
    '''  	It will always brings all fields
    ''' </remarks>
    <ComClass()> _
    Public Class [ModeloVendaSeguroColumnNames]
        
        Public ReadOnly Property [Num_mvseg]() As String
            Get
                Return [ColumnNames].[Num_mvseg]
            End Get
        End Property
        
        Public ReadOnly Property [Tipo_mvseg]() As String
            Get
                Return [ColumnNames].[Tipo_mvseg]
            End Get
        End Property
        
        Public ReadOnly Property [PorTaxa_mvseg]() As String
            Get
                Return [ColumnNames].[PorTaxa_mvseg]
            End Get
        End Property
        
        Public ReadOnly Property [Valor_mvseg]() As String
            Get
                Return [ColumnNames].[Valor_mvseg]
            End Get
        End Property
        
        Public ReadOnly Property [UsrCad_mvseg]() As String
            Get
                Return [ColumnNames].[UsrCad_mvseg]
            End Get
        End Property
        
        Public ReadOnly Property [DataCad_mvseg]() As String
            Get
                Return [ColumnNames].[DataCad_mvseg]
            End Get
        End Property
        
        Public ReadOnly Property [Cap_mvseg]() As String
            Get
                Return [ColumnNames].[Cap_mvseg]
            End Get
        End Property
        
    End Class
    #End Region	

  	#Region "Where Clause"
    ''' <summary>
    ''' Collects equality filters for this entity by adding WhereParameter entries to the owning
    ''' entity's Query, against the entity's QuerySource. The entity is supplied at construction and
    ''' never replaced.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause
    
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
		
		''' <summary>
		''' Creates the tear-off helper on first access and reuses it after that. The helper adds a
		''' new query entry on every property read, whereas the properties of this class cache a
		''' single entry per column.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	#Region "TearOff's"
		''' <summary>
		''' Each property here builds a new WhereParameter with the Equal operand and registers it
		''' with the query before returning it. Reading the same property twice therefore registers
		''' two filters on that column.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property [Num_mvseg]() As WhereParameter
				Get
					' The column name and a fresh typed parameter from Parameters go into the
					' filter, and the query records it under the entity's QuerySource, so later
					' reads of this filter use the ModeloVendaSeguro table.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.[Num_mvseg], Parameters.[Num_mvseg], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [Tipo_mvseg]() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.[Tipo_mvseg], Parameters.[Tipo_mvseg], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [PorTaxa_mvseg]() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.[PorTaxa_mvseg], Parameters.[PorTaxa_mvseg], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [Valor_mvseg]() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.[Valor_mvseg], Parameters.[Valor_mvseg], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [UsrCad_mvseg]() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.[UsrCad_mvseg], Parameters.[UsrCad_mvseg], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [DataCad_mvseg]() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.[DataCad_mvseg], Parameters.[DataCad_mvseg], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [Cap_mvseg]() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.[Cap_mvseg], Parameters.[Cap_mvseg], WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

    	''' <summary>
    	''' Returns the cached filter for this column, or on first read adds one through the
    	''' tear-off. Repeated reads such as Where.Num_mvseg then return the same single filter, and
    	''' that filter's value can be set after it is fetched.
    	''' </summary>
    	Public ReadOnly Property [Num_mvseg]() As WhereParameter 
			Get
				If _Num_mvseg_W Is Nothing Then
					_Num_mvseg_W = TearOff.[Num_mvseg]
				End If
				Return _Num_mvseg_W
			End Get
		End Property

		Public ReadOnly Property [Tipo_mvseg]() As WhereParameter 
			Get
				If _Tipo_mvseg_W Is Nothing Then
					_Tipo_mvseg_W = TearOff.[Tipo_mvseg]
				End If
				Return _Tipo_mvseg_W
			End Get
		End Property

		Public ReadOnly Property [PorTaxa_mvseg]() As WhereParameter 
			Get
				If _PorTaxa_mvseg_W Is Nothing Then
					_PorTaxa_mvseg_W = TearOff.[PorTaxa_mvseg]
				End If
				Return _PorTaxa_mvseg_W
			End Get
		End Property

		Public ReadOnly Property [Valor_mvseg]() As WhereParameter 
			Get
				If _Valor_mvseg_W Is Nothing Then
					_Valor_mvseg_W = TearOff.[Valor_mvseg]
				End If
				Return _Valor_mvseg_W
			End Get
		End Property

		Public ReadOnly Property [UsrCad_mvseg]() As WhereParameter 
			Get
				If _UsrCad_mvseg_W Is Nothing Then
					_UsrCad_mvseg_W = TearOff.[UsrCad_mvseg]
				End If
				Return _UsrCad_mvseg_W
			End Get
		End Property

		Public ReadOnly Property [DataCad_mvseg]() As WhereParameter 
			Get
				If _DataCad_mvseg_W Is Nothing Then
					_DataCad_mvseg_W = TearOff.[DataCad_mvseg]
				End If
				Return _DataCad_mvseg_W
			End Get
		End Property

		Public ReadOnly Property [Cap_mvseg]() As WhereParameter 
			Get
				If _Cap_mvseg_W Is Nothing Then
					_Cap_mvseg_W = TearOff.[Cap_mvseg]
				End If
				Return _Cap_mvseg_W
			End Get
		End Property


		''' <summary>
		''' Per-column caches for the filters made through the properties above. Nothing marks an
		''' unused column, and WhereClauseReset sets every cache back to Nothing.
		''' </summary>
		Private _Num_mvseg_W As WhereParameter = Nothing
		Private _Tipo_mvseg_W As WhereParameter = Nothing
		Private _PorTaxa_mvseg_W As WhereParameter = Nothing
		Private _Valor_mvseg_W As WhereParameter = Nothing
		Private _UsrCad_mvseg_W As WhereParameter = Nothing
		Private _DataCad_mvseg_W As WhereParameter = Nothing
		Private _Cap_mvseg_W As WhereParameter = Nothing
		
		
		''' <summary>
		''' Clears all seven cached filters and then empties the query's where list. Both steps are
		''' needed: if only the query were flushed, the next property read would return a cached
		''' filter that is no longer in the query, and if only the caches were cleared, the old
		''' filters would stay in the SQL.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_mvseg_W = Nothing
		_Tipo_mvseg_W = Nothing
		_PorTaxa_mvseg_W = Nothing
		_Valor_mvseg_W = Nothing
		_UsrCad_mvseg_W = Nothing
		_DataCad_mvseg_W = Nothing
		_Cap_mvseg_W = Nothing
		
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
			Private _tearOff As TearOffWhereParameter
    End Class	
	
	''' <summary>
	''' Works like WhereClause but for aggregates. Each entry is a column name plus its typed
	''' parameter, added to the entity's Query through AddAggregateParameter.
	''' </summary>
	<ComVisible(False)> _
    Public Class AggregateClause
    
        Public Sub New (ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				if _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	#Region "AggregateParameter TearOff's"
	<ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property [Num_mvseg]() As AggregateParameter
				Get
					' Every read of a tear-off property registers another aggregate entry. The
					' variable is named where, but it holds an AggregateParameter.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Num_mvseg], Parameters.[Num_mvseg])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [Tipo_mvseg]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Tipo_mvseg], Parameters.[Tipo_mvseg])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [PorTaxa_mvseg]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[PorTaxa_mvseg], Parameters.[PorTaxa_mvseg])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [Valor_mvseg]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Valor_mvseg], Parameters.[Valor_mvseg])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [UsrCad_mvseg]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[UsrCad_mvseg], Parameters.[UsrCad_mvseg])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [DataCad_mvseg]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[DataCad_mvseg], Parameters.[DataCad_mvseg])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [Cap_mvseg]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[Cap_mvseg], Parameters.[Cap_mvseg])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

    	''' <summary>
    	''' Caches the first aggregate entry made for this column so that repeated reads return that
    	''' same entry and do not register duplicates. AggregateClauseReset clears the cache.
    	''' </summary>
    	Public ReadOnly Property [Num_mvseg]() As AggregateParameter 
			Get
				If _Num_mvseg_W Is Nothing Then
					_Num_mvseg_W = TearOff.[Num_mvseg]
				End If
				Return _Num_mvseg_W
			End Get
		End Property

		Public ReadOnly Property [Tipo_mvseg]() As AggregateParameter 
			Get
				If _Tipo_mvseg_W Is Nothing Then
					_Tipo_mvseg_W = TearOff.[Tipo_mvseg]
				End If
				Return _Tipo_mvseg_W
			End Get
		End Property

		Public ReadOnly Property [PorTaxa_mvseg]() As AggregateParameter 
			Get
				If _PorTaxa_mvseg_W Is Nothing Then
					_PorTaxa_mvseg_W = TearOff.[PorTaxa_mvseg]
				End If
				Return _PorTaxa_mvseg_W
			End Get
		End Property

		Public ReadOnly Property [Valor_mvseg]() As AggregateParameter 
			Get
				If _Valor_mvseg_W Is Nothing Then
					_Valor_mvseg_W = TearOff.[Valor_mvseg]
				End If
				Return _Valor_mvseg_W
			End Get
		End Property

		Public ReadOnly Property [UsrCad_mvseg]() As AggregateParameter 
			Get
				If _UsrCad_mvseg_W Is Nothing Then
					_UsrCad_mvseg_W = TearOff.[UsrCad_mvseg]
				End If
				Return _UsrCad_mvseg_W
			End Get
		End Property

		Public ReadOnly Property [DataCad_mvseg]() As AggregateParameter 
			Get
				If _DataCad_mvseg_W Is Nothing Then
					_DataCad_mvseg_W = TearOff.[DataCad_mvseg]
				End If
				Return _DataCad_mvseg_W
			End Get
		End Property

		Public ReadOnly Property [Cap_mvseg]() As AggregateParameter 
			Get
				If _Cap_mvseg_W Is Nothing Then
					_Cap_mvseg_W = TearOff.[Cap_mvseg]
				End If
				Return _Cap_mvseg_W
			End Get
		End Property


		Private _Num_mvseg_W As AggregateParameter = Nothing
		Private _Tipo_mvseg_W As AggregateParameter = Nothing
		Private _PorTaxa_mvseg_W As AggregateParameter = Nothing
		Private _Valor_mvseg_W As AggregateParameter = Nothing
		Private _UsrCad_mvseg_W As AggregateParameter = Nothing
		Private _DataCad_mvseg_W As AggregateParameter = Nothing
		Private _Cap_mvseg_W As AggregateParameter = Nothing

		''' <summary>
		''' Nulls each cached aggregate entry and then flushes the query's aggregate list, which
		''' keeps the cache and the query consistent for the next build.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_mvseg_W = Nothing
		_Tipo_mvseg_W = Nothing
		_PorTaxa_mvseg_W = Nothing
		_Valor_mvseg_W = Nothing
		_UsrCad_mvseg_W = Nothing
		_DataCad_mvseg_W = Nothing
		_Cap_mvseg_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class	
	
    ''' <summary>
    ''' Wraps one JoinParameter, the join to a table aliased in the query. It exposes join
    ''' conditions on this entity's columns and manages the joined table's result columns. A new
    ''' wrapper is created for each JoinsProxy lookup.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

		Public sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
		End Sub

    	''' <summary>
    	''' Built lazily around the same JoinParameter this clause wraps, so conditions added
    	''' through the tear-off and through AddJoinCondition share one JoinConditions dictionary.
    	''' </summary>
    	Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				if _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

	#Region "JoinParameter TearOff's"
	''' <summary>
	''' Unlike the where and aggregate tear-offs, these properties look in the join's JoinConditions
	''' dictionary first, keyed by bare column name. A second read of a column returns the existing
	''' condition rather than adding another.
	''' </summary>
	<ComVisible(False)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause as JoinParameter)
				Me._clause = clause
			End Sub

		
			Public ReadOnly Property [Num_mvseg]() As JoinCondition
				Get	
					Dim where As JoinCondition
					
					' The key is the bare column name, so at most one condition exists per column
					' for this join whichever way it was reached.
					If _clause.JoinConditions.ContainsKey(ColumnNames.[Num_mvseg]) Then
						where = _clause.JoinConditions.Item(ColumnNames.[Num_mvseg])
					Else
						' A new condition is an Equal comparison on this column with its typed
						' parameter, with an empty string and False as the third and fifth
						' arguments, Nothing as the sixth, and ModeloVendaSeguro as the last.
						where = new JoinCondition(ColumnNames.[Num_mvseg], Parameters.[Num_mvseg],  "", WhereParameter.Operand.Equal, false,nothing,"ModeloVendaSeguro")

	 				    _clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property [Tipo_mvseg]() As JoinCondition
				Get	
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.[Tipo_mvseg]) Then
						where = _clause.JoinConditions.Item(ColumnNames.[Tipo_mvseg])
					Else
						where = new JoinCondition(ColumnNames.[Tipo_mvseg], Parameters.[Tipo_mvseg],  "", WhereParameter.Operand.Equal, false,nothing,"ModeloVendaSeguro")

	 				    _clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property [PorTaxa_mvseg]() As JoinCondition
				Get	
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.[PorTaxa_mvseg]) Then
						where = _clause.JoinConditions.Item(ColumnNames.[PorTaxa_mvseg])
					Else
						where = new JoinCondition(ColumnNames.[PorTaxa_mvseg], Parameters.[PorTaxa_mvseg],  "", WhereParameter.Operand.Equal, false,nothing,"ModeloVendaSeguro")

	 				    _clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property [Valor_mvseg]() As JoinCondition
				Get	
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.[Valor_mvseg]) Then
						where = _clause.JoinConditions.Item(ColumnNames.[Valor_mvseg])
					Else
						where = new JoinCondition(ColumnNames.[Valor_mvseg], Parameters.[Valor_mvseg],  "", WhereParameter.Operand.Equal, false,nothing,"ModeloVendaSeguro")

	 				    _clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property [UsrCad_mvseg]() As JoinCondition
				Get	
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.[UsrCad_mvseg]) Then
						where = _clause.JoinConditions.Item(ColumnNames.[UsrCad_mvseg])
					Else
						where = new JoinCondition(ColumnNames.[UsrCad_mvseg], Parameters.[UsrCad_mvseg],  "", WhereParameter.Operand.Equal, false,nothing,"ModeloVendaSeguro")

	 				    _clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property [DataCad_mvseg]() As JoinCondition
				Get	
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.[DataCad_mvseg]) Then
						where = _clause.JoinConditions.Item(ColumnNames.[DataCad_mvseg])
					Else
						where = new JoinCondition(ColumnNames.[DataCad_mvseg], Parameters.[DataCad_mvseg],  "", WhereParameter.Operand.Equal, false,nothing,"ModeloVendaSeguro")

	 				    _clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property

			Public ReadOnly Property [Cap_mvseg]() As JoinCondition
				Get	
					Dim where As JoinCondition
					
					If _clause.JoinConditions.ContainsKey(ColumnNames.[Cap_mvseg]) Then
						where = _clause.JoinConditions.Item(ColumnNames.[Cap_mvseg])
					Else
						where = new JoinCondition(ColumnNames.[Cap_mvseg], Parameters.[Cap_mvseg],  "", WhereParameter.Operand.Equal, false,nothing,"ModeloVendaSeguro")

	 				    _clause.AddJoinCondition(where)
					End If
					
					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' Passes the column name to the join so that the column is also returned from the joined
		''' table. ClearResultColumn empties that list.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the join's condition dictionary and the seven per-column caches together. If
		''' only the dictionary were cleared, a cached property would keep returning a condition
		''' that the join no longer holds.
		''' </summary>
		Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_mvseg_J = Nothing
            Me._Tipo_mvseg_J = Nothing
            Me._PorTaxa_mvseg_J = Nothing
            Me._Valor_mvseg_J = Nothing
            Me._UsrCad_mvseg_J = Nothing
            Me._DataCad_mvseg_J = Nothing
            Me._Cap_mvseg_J = Nothing
		End Sub

		''' <summary>
		''' Adds a condition that compares a column of this join against a column of another join,
		''' or a bare column when FromJoinClause is Nothing. An existing condition with the same
		''' computed name is returned unchanged, and the Operand argument is then ignored.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause,ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition 
			Dim where As JoinCondition 
			Dim ColumnName as String 
					
			' The column name is taken from the parameter name minus @. For a parameter named
			' @Num_mvseg and a FromJoinClause aliased X, the key becomes [X].[Num_mvseg]; with no
			' FromJoinClause it is just Num_mvseg.
			If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
                ColumnName =
                "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' The lookup uses the computed key, so [X].[Num_mvseg] and a bare Num_mvseg are
			' separate entries in the same dictionary.
			If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then					
				where = Me._joinparameter.JoinConditions(ColumnName)
			Else
				where = new JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
						
				Me._joinparameter.AddJoinCondition(where)
			End If

			Return where				
		End Function

     	''' <summary>
     	''' Caches the tear-off condition for this column. The cache lives on this wrapper, and
     	''' JoinsProxy returns a new wrapper each time, so the cache only lasts as long as the
     	''' caller keeps the wrapper.
     	''' </summary>
     	Public ReadOnly Property [Num_mvseg]() As JoinCondition 
			Get
				If _Num_mvseg_J Is Nothing Then
					_Num_mvseg_J = TearOff.[Num_mvseg]
				End If
				Return _Num_mvseg_J
			End Get
		End Property

		Public ReadOnly Property [Tipo_mvseg]() As JoinCondition 
			Get
				If _Tipo_mvseg_J Is Nothing Then
					_Tipo_mvseg_J = TearOff.[Tipo_mvseg]
				End If
				Return _Tipo_mvseg_J
			End Get
		End Property

		Public ReadOnly Property [PorTaxa_mvseg]() As JoinCondition 
			Get
				If _PorTaxa_mvseg_J Is Nothing Then
					_PorTaxa_mvseg_J = TearOff.[PorTaxa_mvseg]
				End If
				Return _PorTaxa_mvseg_J
			End Get
		End Property

		Public ReadOnly Property [Valor_mvseg]() As JoinCondition 
			Get
				If _Valor_mvseg_J Is Nothing Then
					_Valor_mvseg_J = TearOff.[Valor_mvseg]
				End If
				Return _Valor_mvseg_J
			End Get
		End Property

		Public ReadOnly Property [UsrCad_mvseg]() As JoinCondition 
			Get
				If _UsrCad_mvseg_J Is Nothing Then
					_UsrCad_mvseg_J = TearOff.[UsrCad_mvseg]
				End If
				Return _UsrCad_mvseg_J
			End Get
		End Property

		Public ReadOnly Property [DataCad_mvseg]() As JoinCondition 
			Get
				If _DataCad_mvseg_J Is Nothing Then
					_DataCad_mvseg_J = TearOff.[DataCad_mvseg]
				End If
				Return _DataCad_mvseg_J
			End Get
		End Property

		Public ReadOnly Property [Cap_mvseg]() As JoinCondition 
			Get
				If _Cap_mvseg_J Is Nothing Then
					_Cap_mvseg_J = TearOff.[Cap_mvseg]
				End If
				Return _Cap_mvseg_J
			End Get
		End Property

		Private _Num_mvseg_J As JoinCondition = Nothing
		Private _Tipo_mvseg_J As JoinCondition = Nothing
		Private _PorTaxa_mvseg_J As JoinCondition = Nothing
		Private _Valor_mvseg_J As JoinCondition = Nothing
		Private _UsrCad_mvseg_J As JoinCondition = Nothing
		Private _DataCad_mvseg_J As JoinCondition = Nothing
		Private _Cap_mvseg_J As JoinCondition = Nothing

		
		Private _joinparameter as JoinParameter
		Private _tearOff As TearOffJoinParameter
    End Class	
	
	''' <summary>
	''' Typed indexer over the base joins list that wraps each stored JoinParameter in a JoinClause
	''' for this entity's columns.
	''' </summary>
	<ComVisible(False)> _
	Public class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If (me.Contains(JoinedAlias)) Then
					' A new JoinClause is built on every lookup; it is the underlying
					' JoinParameter that holds the conditions. An alias that is not in the list
					' returns Nothing rather than raising an error.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class
	#End Region	
	
	#Region "Where"
    ''' <summary>
    ''' Each property creates a new parameter object on every read, named @ plus the column name and
    ''' typed to match its column. Callers can therefore append these to separate commands and set
    ''' their values independently.
    ''' </summary>
    <ComVisible(False)> _
    Public class Parameters
    
		Public Shared ReadOnly  Property [Num_mvseg]() As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_mvseg", SqlDbType.Int, 0)
			End Get
		End Property
    
		Public Shared ReadOnly  Property [Tipo_mvseg]() As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_mvseg", SqlDbType.TinyInt, 0)
			End Get
		End Property
    
		Public Shared ReadOnly  Property [PorTaxa_mvseg]() As Parameter
			Get
				' The column is a SQL bit, read and written through the Boolean accessors of the
				' entity.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorTaxa_mvseg", SqlDbType.Bit, 0)
			End Get
		End Property
    
		Public Shared ReadOnly  Property [Valor_mvseg]() As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Valor_mvseg", UAUADODB.DataTypeEnum.adDouble, 27, CShort(15))
			End Get
		End Property
    
		Public Shared ReadOnly  Property [UsrCad_mvseg]() As Parameter
			Get
				' A varchar of length 8. The Cap_mvseg parameter below uses length 30.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_mvseg", SqlDbType.VarChar, 8)
			End Get
		End Property
    
		Public Shared ReadOnly  Property [DataCad_mvseg]() As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_mvseg", SqlDbType.DateTime, 0)
			End Get
		End Property
    
		Public Shared ReadOnly  Property [Cap_mvseg]() As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Cap_mvseg", SqlDbType.VarChar, 30)
			End Get
		End Property
    
	End Class
	#End Region	

    ''' <summary>
    ''' Field slots for this instance, passed to the base GetField by every typed property.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' Created on first use of Where and Aggregate, then kept for the entity's lifetime, so the
    ''' filters they cache persist across reads until their reset methods run.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' QuerySource is the table name used by LoadAll, LoadByPrimaryKey and the insert, update and
    ''' delete commands.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ModeloVendaSeguro"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table. A Nothing parameter list is passed because the statement has
    ''' no parameters.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row or rows matching both key columns. The SQL starts with parameter declarations
    ''' built from the two parameters, followed by the SELECT on the table. The WHERE text comes
    ''' from the base GetWherePrimaryKey and is appended in the final concatenation, after the empty
    ''' strWhere used in the earlier line.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_mvseg As Integer, ByVal Tipo_mvseg As Byte) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""
        parameters.Add(_ModeloVendaSeguro.Parameters.Num_mvseg, Num_mvseg)
        parameters.Add(_ModeloVendaSeguro.Parameters.Tipo_mvseg, Tipo_mvseg)
        ' The declaration prefix is built from the same dictionary that is passed to LoadFromSql,
        ' so the declared names match the parameters that are bound.
        Dim strSQL As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        ' Assigned after strSQL was built, so this value only enters the command through the
        ' strSQL & strWhere expression in the return.
        strWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(strSQL & strWhere, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The Static local belongs to this entity instance, so each entity builds one
    ''' ModeloVendaSeguroColumnNames on first call and returns that same object afterward.
    ''' </summary>
    Public Function ColumnNamesCOM() As ModeloVendaSeguroColumnNames
        Static columnNamesInstance As ModeloVendaSeguroColumnNames
        If columnNamesInstance Is Nothing Then
            columnNamesInstance = New ModeloVendaSeguroColumnNames()
        End If
        Return columnNamesInstance
    End Function

    ''' <summary>
    ''' Typed accessor for the current row's column through the base GetInteger and SetInteger. The
    ''' other typed properties follow the same pattern with the getter and setter for their own
    ''' type.
    ''' </summary>
    Public Overridable Property [Num_mvseg]() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_mvseg, "Num_mvseg"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_mvseg, "Num_mvseg"), Value)
        End Set
    End Property

    Public Overridable Property [Tipo_mvseg]() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_mvseg, "Tipo_mvseg"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Tipo_mvseg, "Tipo_mvseg"), Value)
        End Set
    End Property

    Public Overridable Property [PorTaxa_mvseg]() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.PorTaxa_mvseg, "PorTaxa_mvseg"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.PorTaxa_mvseg, "PorTaxa_mvseg"), Value)
        End Set
    End Property

    Public Overridable Property [Valor_mvseg]() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Valor_mvseg, "Valor_mvseg"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Valor_mvseg, "Valor_mvseg"), Value)
        End Set
    End Property

    Public Overridable Property [UsrCad_mvseg]() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_mvseg, "UsrCad_mvseg"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_mvseg, "UsrCad_mvseg"), Value)
        End Set
    End Property

    Public Overridable Property [DataCad_mvseg]() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_mvseg, "DataCad_mvseg"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_mvseg, "DataCad_mvseg"), Value)
        End Set
    End Property

    Public Overridable Property [Cap_mvseg]() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Cap_mvseg, "Cap_mvseg"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Cap_mvseg, "Cap_mvseg"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String form of the column. A null column reads as an empty string, and setting an empty
    ''' string stores null. Any other text goes through SetIntegerAsString and then the typed
    ''' property, so reading a null Num_mvseg gives an empty string rather than a number.
    ''' </summary>
    Public Overridable Property [s_Num_mvseg]() As String
        Get
            If MyBase.IsColumnNull("Num_mvseg") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_mvseg, "Num_mvseg"))
            End If
        End Get
        Set(ByVal Value As String)
            ' The comparison is with String.Empty, so only an empty string clears the column. The
            ' other s_ setters use the same rule and differ only in which AsString converter they
            ' call.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Num_mvseg")
            Else
                Me.Num_mvseg = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_Tipo_mvseg]() As String
        Get
            If MyBase.IsColumnNull("Tipo_mvseg") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_mvseg, "Tipo_mvseg"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Tipo_mvseg")
            Else
                Me.Tipo_mvseg = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_PorTaxa_mvseg]() As String
        Get
            If MyBase.IsColumnNull("PorTaxa_mvseg") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.PorTaxa_mvseg, "PorTaxa_mvseg"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("PorTaxa_mvseg")
            Else
                Me.PorTaxa_mvseg = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_Valor_mvseg]() As String
        Get
            If MyBase.IsColumnNull("Valor_mvseg") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_mvseg, "Valor_mvseg"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Valor_mvseg")
            Else
                Me.Valor_mvseg = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_UsrCad_mvseg]() As String
        Get
            If MyBase.IsColumnNull("UsrCad_mvseg") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_mvseg, "UsrCad_mvseg"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrCad_mvseg")
            Else
                Me.UsrCad_mvseg = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_DataCad_mvseg]() As String
        Get
            If MyBase.IsColumnNull("DataCad_mvseg") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_mvseg, "DataCad_mvseg"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataCad_mvseg")
            Else
                Me.DataCad_mvseg = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_Cap_mvseg]() As String
        Get
            If MyBase.IsColumnNull("Cap_mvseg") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Cap_mvseg, "Cap_mvseg"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Cap_mvseg")
            Else
                Me.Cap_mvseg = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Created once per entity with this entity as owner, so all filters built through it go to
    ''' this entity's Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Same lazy pattern as Where. Aggregate entries built through it persist until
    ''' AggregateClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

	''' <summary>
	''' Builds a positional INSERT covering all seven columns in CreateParameters order, with one ?
	''' marker per column. The parameter order must therefore match the column order for values to
	''' bind to the right columns.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		#Region "ModeloVendaSeguroInsert"
		
		Dim cmd As New UAUADODB.Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Dim strSQLCampos As New StringBuilder()
		Dim strSQLValores As New StringBuilder()

		' The column list is derived from the appended parameters, so adding a column to
		' CreateParameters adds it to the INSERT as well.
		CreateParameters(cmd)

		For Each par As UAUADODB.Parameter In cmd.Parameters
			strSQLCampos.Append("[")
			strSQLCampos.Append(par.Name.Replace("@", ""))
			strSQLCampos.Append("],")
			strSQLValores.Append("?,")
		Next

		' The trailing comma is dropped by taking Length - 1 characters. With two parameters the
		' text would read ([Num_mvseg],[Tipo_mvseg]) VALUES (?,?). CreateParameters always appends
		' seven, so neither builder is empty here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSQLCampos.ToString(0, strSQLCampos.Length - 1), strSQLValores.ToString(0,strSQLValores.Length - 1)) 
		Return cmd

		#End Region	
	End Function

	''' <summary>
	''' Appends all seven parameters and lets the base GetSQLUpdate build the statement text from
	''' that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		#Region "ModeloVendaSeguroUpdate"
				
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
		  
  		#End Region	
	End Function	

	''' <summary>
	''' Only the two key parameters are appended. The text is their declarations followed by a
	''' DELETE whose WHERE comes from GetWherePrimaryKey, matching the key named in
	''' GetPrimaryKeyFields.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		#Region "ModeloVendaSeguroDelete"
		Dim strSQL as New StringBuilder 	
		Dim cmd As New UAUADODB.Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		cmd.Parameters.Append(Parameters.[Num_mvseg])
		cmd.Parameters.Append(Parameters.[Tipo_mvseg])

		' Declarations come first and the DELETE is appended after them with &=, so the statement
		' can refer to the declared parameters.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
		Return cmd
		
		#End Region		
	End Function
	
  	#Region "CreateParameters"
	''' <summary>
	''' Fixes the column order used by the insert and update commands. Each append adds a new
	''' parameter object from Parameters.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.[Num_mvseg])
		cmd.Parameters.Append(Parameters.[Tipo_mvseg])
		cmd.Parameters.Append(Parameters.[PorTaxa_mvseg])
		cmd.Parameters.Append(Parameters.[Valor_mvseg])
		cmd.Parameters.Append(Parameters.[UsrCad_mvseg])
		cmd.Parameters.Append(Parameters.[DataCad_mvseg])
		cmd.Parameters.Append(Parameters.[Cap_mvseg])
	End Sub
	#End Region	

	''' <summary>
	''' The two key columns, in the same order as the LoadByPrimaryKey and Delete arguments.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		#Region "ModeloVendaSeguroPrimaryKey"
		Return New String() { "Num_mvseg", "Tipo_mvseg" }
		#End Region	
	End Function

    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward, not by direct access. With RowCount
    ''' 3, Index 1 rewinds and calls MoveNext once, and Index 5 calls MoveNext twice. Zero or any
    ''' negative index stays on the position after Rewind.
    ''' </summary>
    Public Sub [Item](ByVal Index As Integer)
        If Index >= Me.RowCount Then
            Rewind()
            ' The loop runs RowCount - 1 times after Rewind, which leaves the cursor on the last
            ' row. With RowCount 0 the range 0 To -2 is empty, and only Rewind runs.
            For i As Integer = 0 To Me.RowCount - 2
                MoveNext()
            Next
        Else
            If Index <= 0 Then
                Rewind()
            Else
                Rewind()
                For i As Integer = 0 To Index - 1
                    MoveNext()
                Next
            End If 
        End If

    End Sub

    ''' <summary>
    ''' Created on first access and registered with the Query once, so later joins added through
    ''' this proxy are the ones the query uses.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(Me._joins)
            End If

            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

    
    ''' <summary>
    ''' The single validation step used by AddNew, Insert and Alter. Exceptions from the not-null
    ''' check are rethrown with Throw, which keeps the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objModeloVendaSeguroInfo As ModeloVendaSeguroInfo)
        Try
            ValidaDadosNotNull(objModeloVendaSeguroInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub
    
    Private Sub ValidaDELETE(ByVal Num_mvseg As Integer, ByVal Tipo_mvseg As Byte)
    End Sub

    ''' <summary>
    ''' Gathers the names of the required columns that are missing into one comma-separated list and
    ''' throws once with the whole list. Only UsrCad_mvseg, DataCad_mvseg and Cap_mvseg are checked;
    ''' the numeric and Boolean fields are not.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objModeloVendaSeguroInfo As ModeloVendaSeguroInfo)
        Dim sValores As String
        sValores = ""
        Try
            REM '[ValidaNotNull]

            If objModeloVendaSeguroInfo.UsrCad_mvseg Is nothing then
				sValores+="UsrCad_mvseg,"
			End if
			' The date counts as missing when it equals the value CDate returns for this literal.
			' Any other date passes, including dates on the same day at another time.
			If objModeloVendaSeguroInfo.DataCad_mvseg = Cdate("#12:00:00 AM#") then
				sValores+="DataCad_mvseg,"
			End if
			If objModeloVendaSeguroInfo.Cap_mvseg Is nothing then
				sValores+="Cap_mvseg,"
			End if
			
			' With UsrCad_mvseg and Cap_mvseg both Nothing, sValores is "UsrCad_mvseg,Cap_mvseg,",
			' trailing comma included, and it is passed as the second argument of
			' ExceptionValoresInvalidos.
			if sValores<>"" then
				Throw New ExceptionValoresInvalidos("",sValores)
			End if
		
            REM '[ValidaNotNull]

        Catch ex As Exception
            Throw
        End Try
    End Sub

        ''' <summary>
        ''' Puts the Info values into the in-memory rows. If a row with the same key is already
        ''' loaded it is overwritten; otherwise a new row is added. Validation runs first, so
        ''' invalid input changes no row.
        ''' </summary>
        Public Overloads Sub AddNew(ByVal objModeloVendaSeguroInfo As ModeloVendaSeguroInfo) 
            Try
            ValidaDados(objModeloVendaSeguroInfo)
            
            
            ' FindByPrimaryKey is only tried when rows are loaded. EOF after the search means no
            ' match, and a new row is added; otherwise the current row is the match and is updated
            ' in place.
            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objModeloVendaSeguroInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            
            ' All seven fields are copied, including the key, so the row always ends up with
            ' exactly the Info's values.
            Me.Num_mvseg = objModeloVendaSeguroInfo.Num_mvseg
            Me.Tipo_mvseg = objModeloVendaSeguroInfo.Tipo_mvseg
            Me.PorTaxa_mvseg = objModeloVendaSeguroInfo.PorTaxa_mvseg
            Me.Valor_mvseg = objModeloVendaSeguroInfo.Valor_mvseg
            Me.UsrCad_mvseg = objModeloVendaSeguroInfo.UsrCad_mvseg
            Me.DataCad_mvseg = objModeloVendaSeguroInfo.DataCad_mvseg
            Me.Cap_mvseg = objModeloVendaSeguroInfo.Cap_mvseg
            
            
        Catch ex As Exception
            Throw
        End Try
        End Sub
    
        ''' <summary>
        ''' Validates and then passes the Info to the base Insert. Nothing is sent to the base when
        ''' validation throws.
        ''' </summary>
        Public Overloads Sub Insert(ByVal objModeloVendaSeguroInfo As ModeloVendaSeguroInfo) 
            Try
            ValidaDados(objModeloVendaSeguroInfo)
            
            MyBase.Insert(objModeloVendaSeguroInfo)
            
        Catch ex As Exception
            Throw
        End Try
        End Sub
        
        ''' <summary>
        ''' Same order as Insert: the not-null check runs first, then the base Alter.
        ''' </summary>
        Public Overloads Sub Alter(ByVal objModeloVendaSeguroInfo As ModeloVendaSeguroInfo)             
            Try
            ValidaDados(objModeloVendaSeguroInfo)
            
            MyBase.Alter(objModeloVendaSeguroInfo)
            
        Catch ex As Exception
            Throw
        End Try
        End Sub
        

    ''' <summary>
    ''' Builds an Info that carries only the two key values and delegates to the Info overload, so
    ''' both overloads take the same path.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_mvseg As Integer, ByVal Tipo_mvseg As Byte) 
    	        Try
            ValidaDELETE(Num_mvseg, Tipo_mvseg )
            Dim objModeloVendaSeguroInfo As ModeloVendaSeguroInfo = new ModeloVendaSeguroInfo()
            
            objModeloVendaSeguroInfo.Num_mvseg  = Num_mvseg
				objModeloVendaSeguroInfo.Tipo_mvseg  = Tipo_mvseg 
			Me.Delete(objModeloVendaSeguroInfo)
            
        Catch ex As Exception
            Throw
        End Try
    End Sub
     
    ''' <summary>
    ''' Deletes by key through the base class and then removes the matching in-memory row so that
    ''' the loaded set stays in step with the table.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objModeloVendaSeguroInfo As ModeloVendaSeguroInfo)
        Dim ModeloVendaSeguro As ModeloVendaSeguro = new ModeloVendaSeguro()
        
        Try
            ValidaDELETE(objModeloVendaSeguroInfo.Num_mvseg, objModeloVendaSeguroInfo.Tipo_mvseg )
            
            MyBase.Delete(objModeloVendaSeguroInfo)
            
            ' With no rows loaded there is no local copy to remove, so the position and filter
            ' steps are skipped.
            If Me.RowCount <> 0 Then
                ' Position and filter are saved before FindByPrimaryKey moves the cursor, so the
                ' caller's view can be put back afterward.
                Me.ArmazenarPosicaoEFiltro()
                Dim objModeloVendaSeguroInfoFind As ModeloVendaSeguroInfo = new ModeloVendaSeguroInfo()
            
			objModeloVendaSeguroInfoFind.Num_mvseg  = objModeloVendaSeguroInfo.Num_mvseg
			objModeloVendaSeguroInfoFind.Tipo_mvseg  = objModeloVendaSeguroInfo.Tipo_mvseg 
        
                MyBase.FindByPrimaryKey(objModeloVendaSeguroInfoFind)
                
                ' A row is removed and accepted only when the search found a match. Accepting only
                ' the current row keeps other pending edits in the set as they are.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Restores the saved position and filter after the find, whether or not a row was
                ' removed.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


	''' <summary>
	''' Copies the current row's seven typed values into a new Info object.
	''' </summary>
	Public Function GetInfoData() As ModeloVendaSeguroInfo
		Dim objModeloVendaSeguroInfo As  ModeloVendaSeguroInfo = new ModeloVendaSeguroInfo
		
		' The field copy is skipped when EOF or BOF is true, meaning no current row. In that case
		' a new object with default values is returned, never Nothing.
		If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
			objModeloVendaSeguroInfo.Num_mvseg  = Me.Num_mvseg
			objModeloVendaSeguroInfo.Tipo_mvseg  = Me.Tipo_mvseg
			objModeloVendaSeguroInfo.PorTaxa_mvseg  = Me.PorTaxa_mvseg
			objModeloVendaSeguroInfo.Valor_mvseg  = Me.Valor_mvseg
			objModeloVendaSeguroInfo.UsrCad_mvseg  = Me.UsrCad_mvseg
			objModeloVendaSeguroInfo.DataCad_mvseg  = Me.DataCad_mvseg
			objModeloVendaSeguroInfo.Cap_mvseg  = Me.Cap_mvseg
		End If
		Return objModeloVendaSeguroInfo
	End Function
 
End Class
