' Maps the AprovacaoContrato table onto a SqlClientEntity. Typed and string accessors read and
' write the current row through the base class. Nested builders add filter, aggregate and join
' terms to the entity's Query. Where, Aggregate and Joins are created on first access and all feed
' the same Query object, so terms from each pile up until their reset or clear method runs.
' Parameters and ColumnNames supply the column names and typed parameters that every builder,
' command and load method shares. AddNew, Insert, Alter and Delete validate an
' AprovacaoContratoInfo before passing it to the base class, and GetInfoData copies the current
' row back out.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL

''' <summary>
''' Abstract base class. The QuerySource set in the constructor names the table in every SQL string
''' built below. Num_ApCont serves as both the primary key and the identity column.
''' </summary>
Public MustInherit Class _AprovacaoContrato
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Each accessor passes its slot, together with the column
	''' name, to GetField, and the slots belong to this instance only.
	''' </summary>
	Private fields As MyFields = New MyFields()

		#Region "Where Clause"
	''' <summary>
	''' Builds equality filters on the owning entity's Query. The properties on this class cache one
	''' WhereParameter per column, so repeated reads add the filter once. The TearOff properties add
	''' a fresh filter on every read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
    	Public Class WhereClause

        	''' <summary>
        	''' Keeps the entity so that every parameter created here is registered on that entity's
        	''' Query along with its QuerySource.
        	''' </summary>
        	Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
        		Me._entity = entity
        	End Sub
		
			''' <summary>
			''' Created on first read and then reused. The tear-off holds no cache of its own, only
			''' a link back to this clause.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffWhereParameter(Me)
					End If
					return _tearOff
				End Get
			End Property

			#Region "TearOff's"
			''' <summary>
			''' Each property read constructs a new WhereParameter with the Equal operand and
			''' registers it at once. Reading Empresa_ApCont twice here therefore adds two separate
			''' filters to the query, each of which can be given its own value.
			''' </summary>
			<System.Runtime.InteropServices.ComVisible(False)>
			Public class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
		
				Public ReadOnly Property Empresa_ApCont() As Talledex.UAU.DAL.WhereParameter
					Get
						' The column constant and the typed parameter from Parameters pair the SQL
						' column with its @ name and type. The filter is added to the query before
						' it is returned, so the caller only has to set its value.
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ApCont, Parameters.Empresa_ApCont, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodCont_ApCont() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCont_ApCont, Parameters.CodCont_ApCont, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrAprov_ApCont() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAprov_ApCont, Parameters.UsrAprov_ApCont, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataAprov_ApCont() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAprov_ApCont, Parameters.DataAprov_ApCont, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodCargo_ApCont() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCargo_ApCont, Parameters.CodCargo_ApCont, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodDep_ApCont() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.CodDep_ApCont, Parameters.CodDep_ApCont, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumJusAprov_ApCont() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumJusAprov_ApCont, Parameters.NumJusAprov_ApCont, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Num_ApCont() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ApCont, Parameters.Num_ApCont, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Private _clause as WhereClause
			End Class
			#End Region	

			''' <summary>
			''' The first read takes a parameter from the tear-off, which also registers it, and
			''' later reads return the cached one. Until WhereClauseReset, these properties
			''' therefore give the query at most one filter per column.
			''' </summary>
			Public ReadOnly Property Empresa_ApCont() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _Empresa_ApCont_W Is Nothing Then
						_Empresa_ApCont_W = TearOff.Empresa_ApCont
					End If
					Return _Empresa_ApCont_W
				End Get
			End Property

			Public ReadOnly Property CodCont_ApCont() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _CodCont_ApCont_W Is Nothing Then
						_CodCont_ApCont_W = TearOff.CodCont_ApCont
					End If
					Return _CodCont_ApCont_W
				End Get
			End Property

			Public ReadOnly Property UsrAprov_ApCont() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _UsrAprov_ApCont_W Is Nothing Then
						_UsrAprov_ApCont_W = TearOff.UsrAprov_ApCont
					End If
					Return _UsrAprov_ApCont_W
				End Get
			End Property

			Public ReadOnly Property DataAprov_ApCont() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _DataAprov_ApCont_W Is Nothing Then
						_DataAprov_ApCont_W = TearOff.DataAprov_ApCont
					End If
					Return _DataAprov_ApCont_W
				End Get
			End Property

			Public ReadOnly Property CodCargo_ApCont() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _CodCargo_ApCont_W Is Nothing Then
						_CodCargo_ApCont_W = TearOff.CodCargo_ApCont
					End If
					Return _CodCargo_ApCont_W
				End Get
			End Property

			Public ReadOnly Property CodDep_ApCont() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _CodDep_ApCont_W Is Nothing Then
						_CodDep_ApCont_W = TearOff.CodDep_ApCont
					End If
					Return _CodDep_ApCont_W
				End Get
			End Property

			Public ReadOnly Property NumJusAprov_ApCont() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _NumJusAprov_ApCont_W Is Nothing Then
						_NumJusAprov_ApCont_W = TearOff.NumJusAprov_ApCont
					End If
					Return _NumJusAprov_ApCont_W
				End Get
			End Property

			Public ReadOnly Property Num_ApCont() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _Num_ApCont_W Is Nothing Then
						_Num_ApCont_W = TearOff.Num_ApCont
					End If
					Return _Num_ApCont_W
				End Get
			End Property

    		''' <summary>
    		''' Clearing only the caches would leave the filters in the Query. Flushing only the
    		''' Query would leave these properties returning parameters no longer in it. Both steps
    		''' are done together so the two stay in step.
    		''' </summary>
    		Public Sub WhereClauseReset()

				_Empresa_ApCont_W = Nothing
				_CodCont_ApCont_W = Nothing
				_UsrAprov_ApCont_W = Nothing
				_DataAprov_ApCont_W = Nothing
				_CodCargo_ApCont_W = Nothing
				_CodDep_ApCont_W = Nothing
				_NumJusAprov_ApCont_W = Nothing
				_Num_ApCont_W = Nothing
				Me._entity.Query.FlushWhereParameters()

    		End Sub

    		Private _entity As Talledex.UAU.DAL.BusinessEntity
			Private _tearOff As TearOffWhereParameter
		
			''' <summary>
			''' Caches for the direct properties. Nothing means this clause has added no filter for
			''' that column since construction or the last reset.
			''' </summary>
			Private _Empresa_ApCont_W As WhereParameter = Nothing
			Private _CodCont_ApCont_W As WhereParameter = Nothing
			Private _UsrAprov_ApCont_W As WhereParameter = Nothing
			Private _DataAprov_ApCont_W As WhereParameter = Nothing
			Private _CodCargo_ApCont_W As WhereParameter = Nothing
			Private _CodDep_ApCont_W As WhereParameter = Nothing
			Private _NumJusAprov_ApCont_W As WhereParameter = Nothing
			Private _Num_ApCont_W As WhereParameter = Nothing

    	End Class

    	''' <summary>
    	''' One WhereClause per entity, created on first read. Its caches last between queries until
    	''' WhereClauseReset is called.
    	''' </summary>
    	Public ReadOnly Property Where() as WhereClause
    		Get
    			If Me._whereClause Is Nothing Then
    				Me._whereClause = new WhereClause(Me)
    			End If

    			Return Me._whereClause
    		End Get
    	End Property
		Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Mirrors WhereClause for aggregate terms. The direct properties cache one AggregateParameter
	''' per column, the tear-off adds a new one on each read, and both register on the same Query.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
    	Public Class AggregateClause

        	Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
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

			#Region "AggregateParameter TearOff's"
			<System.Runtime.InteropServices.ComVisible(False)>
			Public class TearOffAggregateParameter

				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub
		
		Public ReadOnly Property Empresa_ApCont() As Talledex.UAU.DAL.AggregateParameter
			Get
				' No operand is given here, unlike the where filters. The parameter is registered
				' through AddAggregateParameter without a query source.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ApCont, Parameters.Empresa_ApCont)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodCont_ApCont() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCont_ApCont, Parameters.CodCont_ApCont)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAprov_ApCont() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAprov_ApCont, Parameters.UsrAprov_ApCont)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAprov_ApCont() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAprov_ApCont, Parameters.DataAprov_ApCont)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodCargo_ApCont() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCargo_ApCont, Parameters.CodCargo_ApCont)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodDep_ApCont() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodDep_ApCont, Parameters.CodDep_ApCont)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumJusAprov_ApCont() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumJusAprov_ApCont, Parameters.NumJusAprov_ApCont)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_ApCont() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ApCont, Parameters.Num_ApCont)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

				Private _clause as AggregateClause
			End Class
		#End Region	

		''' <summary>
		''' Cached after the first read, so only the first read of this property adds an aggregate
		''' term for the column.
		''' </summary>
		Public ReadOnly Property Empresa_ApCont() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Empresa_ApCont_W Is Nothing Then
					_Empresa_ApCont_W = TearOff.Empresa_ApCont
				End If
				Return _Empresa_ApCont_W
			End Get
		End Property

		Public ReadOnly Property CodCont_ApCont() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _CodCont_ApCont_W Is Nothing Then
					_CodCont_ApCont_W = TearOff.CodCont_ApCont
				End If
				Return _CodCont_ApCont_W
			End Get
		End Property

		Public ReadOnly Property UsrAprov_ApCont() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _UsrAprov_ApCont_W Is Nothing Then
					_UsrAprov_ApCont_W = TearOff.UsrAprov_ApCont
				End If
				Return _UsrAprov_ApCont_W
			End Get
		End Property

		Public ReadOnly Property DataAprov_ApCont() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _DataAprov_ApCont_W Is Nothing Then
					_DataAprov_ApCont_W = TearOff.DataAprov_ApCont
				End If
				Return _DataAprov_ApCont_W
			End Get
		End Property

		Public ReadOnly Property CodCargo_ApCont() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _CodCargo_ApCont_W Is Nothing Then
					_CodCargo_ApCont_W = TearOff.CodCargo_ApCont
				End If
				Return _CodCargo_ApCont_W
			End Get
		End Property

		Public ReadOnly Property CodDep_ApCont() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _CodDep_ApCont_W Is Nothing Then
					_CodDep_ApCont_W = TearOff.CodDep_ApCont
				End If
				Return _CodDep_ApCont_W
			End Get
		End Property

		Public ReadOnly Property NumJusAprov_ApCont() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NumJusAprov_ApCont_W Is Nothing Then
					_NumJusAprov_ApCont_W = TearOff.NumJusAprov_ApCont
				End If
				Return _NumJusAprov_ApCont_W
			End Get
		End Property

		Public ReadOnly Property Num_ApCont() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Num_ApCont_W Is Nothing Then
					_Num_ApCont_W = TearOff.Num_ApCont
				End If
				Return _Num_ApCont_W
			End Get
		End Property

		''' <summary>
		''' Clears the caches and the Query's aggregate list together, for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_ApCont_W = Nothing
		_CodCont_ApCont_W = Nothing
		_UsrAprov_ApCont_W = Nothing
		_DataAprov_ApCont_W = Nothing
		_CodCargo_ApCont_W = Nothing
		_CodDep_ApCont_W = Nothing
		_NumJusAprov_ApCont_W = Nothing
		_Num_ApCont_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub

    		Private _entity As Talledex.UAU.DAL.BusinessEntity
			Private _tearOff As TearOffAggregateParameter
		
		Private _Empresa_ApCont_W As AggregateParameter = Nothing
		Private _CodCont_ApCont_W As AggregateParameter = Nothing
		Private _UsrAprov_ApCont_W As AggregateParameter = Nothing
		Private _DataAprov_ApCont_W As AggregateParameter = Nothing
		Private _CodCargo_ApCont_W As AggregateParameter = Nothing
		Private _CodDep_ApCont_W As AggregateParameter = Nothing
		Private _NumJusAprov_ApCont_W As AggregateParameter = Nothing
		Private _Num_ApCont_W As AggregateParameter = Nothing

    	End Class

    	''' <summary>
    	''' One AggregateClause per entity, created on first read. Its cached terms last until
    	''' AggregateClauseReset.
    	''' </summary>
    	Public ReadOnly Property Aggregate() as AggregateClause
    		Get
    			If Me._aggregateClause Is Nothing Then
    				Me._aggregateClause = new AggregateClause(Me)
    			End If

    			Return Me._aggregateClause
    		End Get
    	End Property
		Private _aggregateClause As AggregateClause = Nothing
#End Region	


#Region "JoinClause"
	''' <summary>
	''' Wraps one JoinParameter from the joins list. It gives per-column access to that join's
	''' conditions, plus methods that pick result columns from the joined table.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
    	Public Class JoinClause

        	Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
        		Me._joinparameter = JParameter
        	End Sub

			''' <summary>
			''' The tear-off is built on the JoinParameter itself rather than on this wrapper, so
			''' any condition it finds or creates lives in that parameter's JoinConditions.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffJoinParameter(Me._joinparameter)
					End If

					Return _tearOff
				End Get
			End Property

			#Region "JoinParameter TearOff's"
			''' <summary>
			''' Unlike the where tear-off, each property first looks up its column in JoinConditions
			''' and reuses an existing condition. A column therefore gets at most one condition per
			''' join, however many reads or wrappers are involved.
			''' </summary>
			<System.Runtime.InteropServices.ComVisible(False)>
			Public class TearOffJoinParameter

				Public Sub New(ByVal clause as Talledex.UAU.DAL.JoinParameter)
					Me._clause = clause
				End Sub
		
				Public ReadOnly Property Empresa_ApCont() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As JoinCondition

						' The key is the bare column name. A condition added by AddJoinCondition
						' with a joined alias is keyed in brackets, such as [c].[Empresa_ApCont],
						' and so is not found here.
						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ApCont) Then
							where = Me._clause.JoinConditions(ColumnNames.Empresa_ApCont)
						Else
							' New conditions use Equal, an empty third argument, False and
							' Nothing, and carry the table name AprovacaoContrato as their last
							' argument.
							where = new JoinCondition(ColumnNames.Empresa_ApCont, Parameters.Empresa_ApCont, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoContrato")
							Me._clause.AddJoinCondition(where)
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property CodCont_ApCont() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCont_ApCont) Then
							where = Me._clause.JoinConditions(ColumnNames.CodCont_ApCont)
						Else
							where = new JoinCondition(ColumnNames.CodCont_ApCont, Parameters.CodCont_ApCont, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoContrato")
							Me._clause.AddJoinCondition(where)
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property UsrAprov_ApCont() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAprov_ApCont) Then
							where = Me._clause.JoinConditions(ColumnNames.UsrAprov_ApCont)
						Else
							where = new JoinCondition(ColumnNames.UsrAprov_ApCont, Parameters.UsrAprov_ApCont, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoContrato")
							Me._clause.AddJoinCondition(where)
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property DataAprov_ApCont() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAprov_ApCont) Then
							where = Me._clause.JoinConditions(ColumnNames.DataAprov_ApCont)
						Else
							where = new JoinCondition(ColumnNames.DataAprov_ApCont, Parameters.DataAprov_ApCont, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoContrato")
							Me._clause.AddJoinCondition(where)
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property CodCargo_ApCont() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCargo_ApCont) Then
							where = Me._clause.JoinConditions(ColumnNames.CodCargo_ApCont)
						Else
							where = new JoinCondition(ColumnNames.CodCargo_ApCont, Parameters.CodCargo_ApCont, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoContrato")
							Me._clause.AddJoinCondition(where)
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property CodDep_ApCont() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodDep_ApCont) Then
							where = Me._clause.JoinConditions(ColumnNames.CodDep_ApCont)
						Else
							where = new JoinCondition(ColumnNames.CodDep_ApCont, Parameters.CodDep_ApCont, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoContrato")
							Me._clause.AddJoinCondition(where)
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property NumJusAprov_ApCont() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumJusAprov_ApCont) Then
							where = Me._clause.JoinConditions(ColumnNames.NumJusAprov_ApCont)
						Else
							where = new JoinCondition(ColumnNames.NumJusAprov_ApCont, Parameters.NumJusAprov_ApCont, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoContrato")
							Me._clause.AddJoinCondition(where)
						End If

						Return where
					End Get
				End Property

				Public ReadOnly Property Num_ApCont() As Talledex.UAU.DAL.JoinCondition
					Get
						Dim where As JoinCondition

						If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_ApCont) Then
							where = Me._clause.JoinConditions(ColumnNames.Num_ApCont)
						Else
							where = new JoinCondition(ColumnNames.Num_ApCont, Parameters.Num_ApCont, "", WhereParameter.Operand.Equal, False, Nothing, "AprovacaoContrato")
							Me._clause.AddJoinCondition(where)
						End If

						Return where
					End Get
				End Property

				Private _clause as Talledex.UAU.DAL.JoinParameter
			End Class
			#End Region	

        	''' <summary>
        	''' Passes the column name unchanged to the JoinParameter.
        	''' </summary>
        	Public Sub AddResultColumn(ByVal ColumnName As String)
        		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName) 
        	End Sub
        	
        	Public Sub ClearResultColumn()
        		Me._joinparameter.ClearResultColumnFromJoinedTable() 
        	End Sub

        	''' <summary>
        	''' Also drops the cached conditions, because once the dictionary is cleared they would
        	''' point to conditions no longer in the join. The method is Protected, so only this
        	''' class or a subclass can call it.
        	''' </summary>
        	Protected Sub ClearJoinConditions()
        		Me._joinparameter.JoinConditions.Clear() 
        		Me._Empresa_ApCont_J = Nothing
        		Me._CodCont_ApCont_J = Nothing
        		Me._UsrAprov_ApCont_J = Nothing
        		Me._DataAprov_ApCont_J = Nothing
        		Me._CodCargo_ApCont_J = Nothing
        		Me._CodDep_ApCont_J = Nothing
        		Me._NumJusAprov_ApCont_J = Nothing
        		Me._Num_ApCont_J = Nothing
        	End Sub
			
			''' <summary>
			''' Links a column of this join to a column of another join or of the base query,
			''' reusing any existing condition stored under the same key.
			''' </summary>
			Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
               Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

				Dim _ColumnName As String

				' The key is built from the parameter name without its @. With another join clause
				' whose alias is c and the parameter @CodCont_ApCont, the key is
				' [c].[CodCont_ApCont]. With no clause, it is just CodCont_ApCont.
				If Not FromJoinClause Is Nothing Then
					_ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & _
						"[" & ColumnParameter.Name.Replace("@", "") & "]"
				Else
					_ColumnName = ColumnParameter.Name.Replace("@", "")
				End If
        		
        		Dim where as JoinCondition

				If Me._joinparameter.JoinConditions.ContainsKey(_ColumnName) Then
					where = Me._joinparameter.JoinConditions(_ColumnName)
				Else
					' Unlike the tear-off conditions, the table argument here is Nothing and the
					' operand is the caller's, Equal by default.
					where = New JoinCondition(_ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
					Me._joinparameter.AddJoinCondition(where)
				End If
			
        		Return where
        	End Function

			''' <summary>
			''' Cached per JoinClause instance. JoinsProxy returns a new wrapper on each indexer
			''' read, so this cache only helps within one wrapper. Across wrappers, the tear-off's
			''' key lookup still returns the same condition.
			''' </summary>
			Public ReadOnly Property Empresa_ApCont() As Talledex.UAU.DAL.JoinCondition
				Get
					If _Empresa_ApCont_J Is Nothing Then
						_Empresa_ApCont_J = TearOff.Empresa_ApCont
					End If
					Return _Empresa_ApCont_J
				End Get
			End Property

			Public ReadOnly Property CodCont_ApCont() As Talledex.UAU.DAL.JoinCondition
				Get
					If _CodCont_ApCont_J Is Nothing Then
						_CodCont_ApCont_J = TearOff.CodCont_ApCont
					End If
					Return _CodCont_ApCont_J
				End Get
			End Property

			Public ReadOnly Property UsrAprov_ApCont() As Talledex.UAU.DAL.JoinCondition
				Get
					If _UsrAprov_ApCont_J Is Nothing Then
						_UsrAprov_ApCont_J = TearOff.UsrAprov_ApCont
					End If
					Return _UsrAprov_ApCont_J
				End Get
			End Property

			Public ReadOnly Property DataAprov_ApCont() As Talledex.UAU.DAL.JoinCondition
				Get
					If _DataAprov_ApCont_J Is Nothing Then
						_DataAprov_ApCont_J = TearOff.DataAprov_ApCont
					End If
					Return _DataAprov_ApCont_J
				End Get
			End Property

			Public ReadOnly Property CodCargo_ApCont() As Talledex.UAU.DAL.JoinCondition
				Get
					If _CodCargo_ApCont_J Is Nothing Then
						_CodCargo_ApCont_J = TearOff.CodCargo_ApCont
					End If
					Return _CodCargo_ApCont_J
				End Get
			End Property

			Public ReadOnly Property CodDep_ApCont() As Talledex.UAU.DAL.JoinCondition
				Get
					If _CodDep_ApCont_J Is Nothing Then
						_CodDep_ApCont_J = TearOff.CodDep_ApCont
					End If
					Return _CodDep_ApCont_J
				End Get
			End Property

			Public ReadOnly Property NumJusAprov_ApCont() As Talledex.UAU.DAL.JoinCondition
				Get
					If _NumJusAprov_ApCont_J Is Nothing Then
						_NumJusAprov_ApCont_J = TearOff.NumJusAprov_ApCont
					End If
					Return _NumJusAprov_ApCont_J
				End Get
			End Property

			Public ReadOnly Property Num_ApCont() As Talledex.UAU.DAL.JoinCondition
				Get
					If _Num_ApCont_J Is Nothing Then
						_Num_ApCont_J = TearOff.Num_ApCont
					End If
					Return _Num_ApCont_J
				End Get
			End Property

			Private _Empresa_ApCont_J As JoinCondition = Nothing
			Private _CodCont_ApCont_J As JoinCondition = Nothing
			Private _UsrAprov_ApCont_J As JoinCondition = Nothing
			Private _DataAprov_ApCont_J As JoinCondition = Nothing
			Private _CodCargo_ApCont_J As JoinCondition = Nothing
			Private _CodDep_ApCont_J As JoinCondition = Nothing
			Private _NumJusAprov_ApCont_J As JoinCondition = Nothing
			Private _Num_ApCont_J As JoinCondition = Nothing

			Private _joinparameter As Talledex.UAU.DAL.JoinParameter
			Private _tearOff As TearOffJoinParameter

		End Class

	''' <summary>
	''' Registered once on the Query by the Joins property. Indexing it by alias wraps the matching
	''' JoinParameter in a new JoinClause, or returns Nothing when the alias is absent, so callers
	''' must check for Nothing.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
		Default Public ReadOnly Property GetJoins(ByVal JoinedAlias As String) As JoinClause
			Get	
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If

				Return Nothing
			End Get
		End Property
	End Class
#End Region	


		#Region "Where and Aggregate Parameter Properties"
		''' <summary>
		''' Each property calls CriaADODBAParameter on every read instead of caching the result. It
		''' passes the @ name, the SQL type and a size. The size is 0 for the numeric and date types
		''' and the column length for VarChar, for example 8 for UsrAprov_ApCont and 5 for the two
		''' code columns.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class Parameters
		
			Public Shared ReadOnly Property Empresa_ApCont As UAUADODB.Parameter
				Get
					Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_ApCont", SqlDbType.SmallInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property CodCont_ApCont As UAUADODB.Parameter
				Get
					Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodCont_ApCont", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property UsrAprov_ApCont As UAUADODB.Parameter
				Get
					Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAprov_ApCont", SqlDbType.VarChar, 8)
				End Get
			End Property

			Public Shared ReadOnly Property DataAprov_ApCont As UAUADODB.Parameter
				Get
					Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAprov_ApCont", SqlDbType.DateTime, 0)
				End Get
			End Property

			Public Shared ReadOnly Property CodCargo_ApCont As UAUADODB.Parameter
				Get
					Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodCargo_ApCont", SqlDbType.VarChar, 5)
				End Get
			End Property

			Public Shared ReadOnly Property CodDep_ApCont As UAUADODB.Parameter
				Get
					Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodDep_ApCont", SqlDbType.VarChar, 5)
				End Get
			End Property

			Public Shared ReadOnly Property NumJusAprov_ApCont As UAUADODB.Parameter
				Get
					Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumJusAprov_ApCont", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Num_ApCont As UAUADODB.Parameter
				Get
					Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_ApCont", SqlDbType.Int, 0)
				End Get
			End Property

		End Class
		#End Region	
	
		#Region "ColumnNames"
		''' <summary>
		''' Constants shared by the builders, the accessors and the null checks. Each must match its
		''' table column and also its Parameters name without the @, because the insert command
		''' derives column names from parameter names.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class ColumnNames
		
			Public Const Empresa_ApCont As String = "Empresa_ApCont"
			Public Const CodCont_ApCont As String = "CodCont_ApCont"
			Public Const UsrAprov_ApCont As String = "UsrAprov_ApCont"
			Public Const DataAprov_ApCont As String = "DataAprov_ApCont"
			Public Const CodCargo_ApCont As String = "CodCargo_ApCont"
			Public Const CodDep_ApCont As String = "CodDep_ApCont"
			Public Const NumJusAprov_ApCont As String = "NumJusAprov_ApCont"
			Public Const Num_ApCont As String = "Num_ApCont"
		End Class

	' Indica qual classe será vista como a interface padrão para a classe
	<Microsoft.VisualBasic.ComClass()> _
	Public Class AprovacaoContratoColumnNames

		''' <summary>
		''' Exposes each ColumnNames constant as an instance property, the form that the ComClass
		''' interface carries to COM callers.
		''' </summary>
		Public ReadOnly Property Empresa_ApCont As String
			Get
				Return _AprovacaoContrato.ColumnNames.Empresa_ApCont
			End Get
		End Property

		Public ReadOnly Property CodCont_ApCont As String
			Get
				Return _AprovacaoContrato.ColumnNames.CodCont_ApCont
			End Get
		End Property

		Public ReadOnly Property UsrAprov_ApCont As String
			Get
				Return _AprovacaoContrato.ColumnNames.UsrAprov_ApCont
			End Get
		End Property

		Public ReadOnly Property DataAprov_ApCont As String
			Get
				Return _AprovacaoContrato.ColumnNames.DataAprov_ApCont
			End Get
		End Property

		Public ReadOnly Property CodCargo_ApCont As String
			Get
				Return _AprovacaoContrato.ColumnNames.CodCargo_ApCont
			End Get
		End Property

		Public ReadOnly Property CodDep_ApCont As String
			Get
				Return _AprovacaoContrato.ColumnNames.CodDep_ApCont
			End Get
		End Property

		Public ReadOnly Property NumJusAprov_ApCont As String
			Get
				Return _AprovacaoContrato.ColumnNames.NumJusAprov_ApCont
			End Get
		End Property

		Public ReadOnly Property Num_ApCont As String
			Get
				Return _AprovacaoContrato.ColumnNames.Num_ApCont
			End Get
		End Property

	End Class

		#End Region	

	''' <summary>
	''' Plain holder. A slot starts as Nothing and is only ever passed to GetField together with its
	''' column name.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_ApCont As UAUADODB.Field
		Public Property CodCont_ApCont As UAUADODB.Field
		Public Property UsrAprov_ApCont As UAUADODB.Field
		Public Property DataAprov_ApCont As UAUADODB.Field
		Public Property CodCargo_ApCont As UAUADODB.Field
		Public Property CodDep_ApCont As UAUADODB.Field
		Public Property NumJusAprov_ApCont As UAUADODB.Field
		Public Property Num_ApCont As UAUADODB.Field
	End Class

		''' <summary>
		''' QuerySource must be set before any load, command or Where/Aggregate registration, since
		''' each of them reads it.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "AprovacaoContrato"
		End Sub

	''' <summary>
	''' Only forwards to the base. The overload taking an AprovacaoContratoInfo, further down, is
	''' the one that fills the row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

		Public Function LoadAll() As Boolean

			' Loads every row and column of the table and returns the result of the base
			' LoadFromSql. Here the table name is concatenated without the brackets used by the
			' key load, insert and delete.
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)

		End Function

		''' <summary>
		''' The key value travels as a declared parameter. CriaDeclaracaoParametros turns the list
		''' into declaration text placed ahead of the SELECT, and the condition text comes from
		''' GetWherePrimaryKey.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal Num_ApCont As Int32) As Boolean

			Dim parametros As ListDictionary = New ListDictionary()
			Dim sqlWherePK As String = ""

			' Construct dynamic SQL string parameters	
			parametros.Add(_AprovacaoContrato.Parameters.Num_ApCont, Num_ApCont)
			    
			' Construct dynamic SQL string with parameters
			Dim sql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		
			' sqlWherePK is still empty here, so this text ends at WHERE. The condition is fetched
			' on the next line and appended in the LoadFromSql call.
			sql = sql + "SELECT * FROM [" & Me.QuerySource & "] WHERE " + sqlWherePK 

			sqlWherePK = MyBase.GetWherePrimaryKey

			Return MyBase.LoadFromSql(sql + sqlWherePK, parametros)
		End Function

		''' <summary>
		''' Returns the same AprovacaoContratoColumnNames instance on every call after the first.
		''' </summary>
		Public Function ColumnNamesCOM() As AprovacaoContratoColumnNames
			If bs Is Nothing Then
				bs = New AprovacaoContratoColumnNames
			End If
			Return bs
		End Function
		
		Private bs As AprovacaoContratoColumnNames

	#Region "Accessors"	
							
	''' <summary>
	''' Typed accessors read and write the current row through GetField. Int16 here matches the
	''' SmallInt parameter type, and the Int32, String and DateTime accessors below match Int,
	''' VarChar and DateTime.
	''' </summary>
	Public Overridable Property Empresa_ApCont As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_ApCont, ColumnNames.Empresa_ApCont))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_ApCont, ColumnNames.Empresa_ApCont), Value)
		End Set
	End Property

	Public Overridable Property CodCont_ApCont As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodCont_ApCont, ColumnNames.CodCont_ApCont))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.CodCont_ApCont, ColumnNames.CodCont_ApCont), Value)
		End Set
	End Property

	Public Overridable Property UsrAprov_ApCont As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAprov_ApCont, ColumnNames.UsrAprov_ApCont))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrAprov_ApCont, ColumnNames.UsrAprov_ApCont), Value)
		End Set
	End Property

	Public Overridable Property DataAprov_ApCont As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAprov_ApCont, ColumnNames.DataAprov_ApCont))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAprov_ApCont, ColumnNames.DataAprov_ApCont), Value)
		End Set
	End Property

	Public Overridable Property CodCargo_ApCont As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodCargo_ApCont, ColumnNames.CodCargo_ApCont))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CodCargo_ApCont, ColumnNames.CodCargo_ApCont), Value)
		End Set
	End Property

	Public Overridable Property CodDep_ApCont As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodDep_ApCont, ColumnNames.CodDep_ApCont))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CodDep_ApCont, ColumnNames.CodDep_ApCont), Value)
		End Set
	End Property

	Public Overridable Property NumJusAprov_ApCont As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumJusAprov_ApCont, ColumnNames.NumJusAprov_ApCont))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumJusAprov_ApCont, ColumnNames.NumJusAprov_ApCont), Value)
		End Set
	End Property

	Public Overridable Property Num_ApCont As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_ApCont, ColumnNames.Num_ApCont))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_ApCont, ColumnNames.Num_ApCont), Value)
		End Set
	End Property

	#End Region	


	#Region "String Accessors"	

	''' <summary>
	''' String accessors map null to empty text in both directions. A null column reads as an empty
	''' string, and assigning an empty string sets the column null without converting anything. Any
	''' other text is converted by the base and stored through the typed property.
	''' </summary>
	Public Overridable Property s_Empresa_ApCont() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_ApCont) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_ApCont, ColumnNames.Empresa_ApCont))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_ApCont)
			Else
				Me.Empresa_ApCont = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodCont_ApCont() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodCont_ApCont) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodCont_ApCont, ColumnNames.CodCont_ApCont))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodCont_ApCont)
			Else
				Me.CodCont_ApCont = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAprov_ApCont() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrAprov_ApCont) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAprov_ApCont, ColumnNames.UsrAprov_ApCont))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrAprov_ApCont)
			Else
				Me.UsrAprov_ApCont = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Date text goes through GetDateTimeAsString and SetDateTimeAsString, so it uses whatever
	''' format those base methods use.
	''' </summary>
	Public Overridable Property s_DataAprov_ApCont() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataAprov_ApCont) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAprov_ApCont, ColumnNames.DataAprov_ApCont))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataAprov_ApCont)
			Else
				Me.DataAprov_ApCont = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodCargo_ApCont() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodCargo_ApCont) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodCargo_ApCont, ColumnNames.CodCargo_ApCont))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodCargo_ApCont)
			Else
				Me.CodCargo_ApCont = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodDep_ApCont() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodDep_ApCont) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodDep_ApCont, ColumnNames.CodDep_ApCont))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodDep_ApCont)
			Else
				Me.CodDep_ApCont = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumJusAprov_ApCont() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumJusAprov_ApCont) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumJusAprov_ApCont, ColumnNames.NumJusAprov_ApCont))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumJusAprov_ApCont)
			Else
				Me.NumJusAprov_ApCont = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Num_ApCont() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_ApCont) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_ApCont, ColumnNames.Num_ApCont))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Num_ApCont)
			Else
				Me.Num_ApCont = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	#End Region  	

	''' <summary>
	''' Builds a positional INSERT that leaves out the identity column and reads the new identity
	''' back through an output parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		Dim strFields As StringBuilder = New StringBuilder()
		Dim strValues As StringBuilder = New StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' All eight parameters are appended in column order, with Num_ApCont last. The ? markers
		' bind by position, so this order must match the text built below.
		Me.CreateParameters(cmd) 'Cria os parâmetros baseados na instrução SQL

		For Each objParameter As UAUADODB.Parameter In cmd.Parameters

			' Skipping Num_ApCont leaves the column list and the markers covering the other seven
			' columns, for example [Empresa_ApCont],…,[NumJusAprov_ApCont] and seven ? markers.
			If objParameter.Name <> _AprovacaoContrato.Parameters.Num_ApCont.Name Then ' Identidade primária ou coluna de identidade GUID

				' Each column name is wrapped in brackets, so a name that is also a reserved word
				' still parses.
				strFields.Append("[") ' Insere um parênteses para incluir a coluna
				strFields.Append(objParameter.Name.Replace("@", "")) ' Insere o nome da coluna
				strFields.Append("],") ' Insere um parênteses de fechamento

				strValues.Append("?,") ' Insere um parâmetro ODBC
			End If
		Next

		Dim pRetCod As New UAUADODB.Parameter()
		' The Num_ApCont parameter is looked up on the command by name and marked as output, so it
		' binds to the last ? marker, the one in SELECT ? = SCOPE_IDENTITY().
		pRetCod = cmd.Parameters(_AprovacaoContrato.Parameters.Num_ApCont.Name)
		pRetCod.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

		' ToString(0, Length - 1) drops the trailing comma from each list. With seven columns the
		' values list becomes ?,?,?,?,?,?,?, and the eighth marker is the one in the SELECT.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
		New Object() {Me.QuerySource, strFields.ToString(0, strFields.Length - 1), strValues.ToString(0, strValues.Length - 1), _
		"?"})

		Return cmd
	End Function

	''' <summary>
	''' Uses all eight parameters in the same order as the insert, and takes the statement text from
	''' GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.Command()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Only the key parameter is appended. The statement is the declaration text from
	''' CriaDeclaracaoParametros followed by a DELETE filtered by the primary key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim _strSQL As StringBuilder = New StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_AprovacaoContrato.Parameters.Num_ApCont)
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' Appends one parameter per column in a fixed order that the insert relies on.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(_AprovacaoContrato.Parameters.Empresa_ApCont)
		cmd.Parameters.Append(_AprovacaoContrato.Parameters.CodCont_ApCont)
		cmd.Parameters.Append(_AprovacaoContrato.Parameters.UsrAprov_ApCont)
		cmd.Parameters.Append(_AprovacaoContrato.Parameters.DataAprov_ApCont)
		cmd.Parameters.Append(_AprovacaoContrato.Parameters.CodCargo_ApCont)
		cmd.Parameters.Append(_AprovacaoContrato.Parameters.CodDep_ApCont)
		cmd.Parameters.Append(_AprovacaoContrato.Parameters.NumJusAprov_ApCont)
		cmd.Parameters.Append(_AprovacaoContrato.Parameters.Num_ApCont)
	End Sub

	''' <summary>
	''' Num_ApCont is both the only key column and the identity, which is why the insert omits it
	''' and AddNew never assigns it.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Num_ApCont"}
	End Function

	Protected Overrides Function GetIdentityField() As String
		Return "Num_ApCont"
	End Function

	' Métodos para simular a classe BindingSource do VB
	' Cria um método que navega para um determinado registro
	Public Sub Item(ByVal Index As Integer)

		' Index is zero-based. At or past RowCount the cursor goes to the last row: with RowCount
		' 5 and Index 7, Rewind is followed by four MoveNext calls, ending on row 4. With no rows,
		' the loop runs zero times and only Rewind happens.
		If Index >= Me.RowCount Then 'Como começa com zero a linha 1 é 0 , a ultima seria rowcount -1	
			
			Me.Rewind()

			For i As Int32 = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
			
			Exit Sub

		End If

		' Zero or any negative index goes to the first row.
		If Index <= 0 Then 'primeiro registro

			Me.Rewind()

			Exit Sub

		End If
	
		Me.Rewind()

		' Moves Index times from the first row. With Index 2 and RowCount 5 that is two moves,
		' ending on the third row.
		For i As Int32 = 0 To Index - 1
			Me.MoveNext()
		Next 

	End Sub


	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Created once per entity and registered on the Query through SetJoins at the same moment, so
	''' all later join lookups go through this one proxy.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property


	''' <summary>
	''' Catch and rethrow with Throw keeps the original exception and stack trace, so callers see
	''' the ExceptionValoresInvalidos from ValidaDadosNotNull unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objAprovacaoContratoInfo As AprovacaoContratoInfo)

		Try

			' Verifica se o código, o nome e o status estão preenchidos
			Me.ValidaDadosNotNull(objAprovacaoContratoInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Num_ApCont As Integer)

	End Sub

	''' <summary>
	''' Collects the names of all failing required fields and then throws once. If both checks fail,
	''' the list reads UsrAprov_ApCont,DataAprov_ApCont, with a trailing comma, and is passed as the
	''' second argument.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objAprovacaoContratoInfo As AprovacaoContratoInfo)
		Dim camposInvalidos As String = ""

		Try

			' Only Nothing counts as missing; an empty user string passes this check.
			If objAprovacaoContratoInfo.UsrAprov_ApCont Is Nothing Then
				camposInvalidos += "UsrAprov_ApCont,"
			End If
		
			If objAprovacaoContratoInfo.DataAprov_ApCont = "#12:00:00 AM#" Then
				camposInvalidos += "DataAprov_ApCont,"
			End If
			
			If camposInvalidos <> "" Then
				Throw New ExceptionValoresInvalidos("", camposInvalidos)
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Fills either an already loaded row with the same key or a new row, so calling it twice with
	''' the same key on a loaded entity overwrites rather than duplicates. Validation runs first, so
	''' invalid input changes no row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objAprovacaoContratoInfo As AprovacaoContratoInfo)

		Try

			' Valida as informações passadas pela classe info
			Me.ValidaDados(objAprovacaoContratoInfo)

			' Verifica se existe algum registro no banco
			' Se existir procura por algum com o a chave primária passada
			If Me.RowCount <> 0 Then

				' FindByPrimaryKey positions the view. EOF afterwards means no loaded row has this
				' key.
				MyBase.FindByPrimaryKey(objAprovacaoContratoInfo)

				' Se não existir, é adicionado um novo
				If Me.DefaultView.EOF Then
					' If a row was found, it stays current and the assignments below overwrite it.
					MyBase.AddNew()
				End If
			Else
				' Se não existir nenhum registro na tabela é adicionado um novo registro
				MyBase.AddNew()
			End If
		
			' Preenche o banco com os dados não nulos
			Empresa_ApCont = objAprovacaoContratoInfo.Empresa_ApCont
			' These columns and Empresa_ApCont above are assigned directly. Num_ApCont is left
			' alone because the database generates it.
			CodCont_ApCont = objAprovacaoContratoInfo.CodCont_ApCont
			UsrAprov_ApCont = objAprovacaoContratoInfo.UsrAprov_ApCont
			DataAprov_ApCont = objAprovacaoContratoInfo.DataAprov_ApCont
			' Optional columns copy the info's null state: a null on the info sets the row's
			' column null, and otherwise the typed value is written.
			If objAprovacaoContratoInfo.IsColumnNull(objAprovacaoContratoInfo.ColumnNames().CodCargo_ApCont) Then
				MyBase.SetColumnNull(objAprovacaoContratoInfo.ColumnNames().CodCargo_ApCont)
			Else
				CodCargo_ApCont = objAprovacaoContratoInfo.CodCargo_ApCont
			End If

			If objAprovacaoContratoInfo.IsColumnNull(objAprovacaoContratoInfo.ColumnNames().CodDep_ApCont) Then
				MyBase.SetColumnNull(objAprovacaoContratoInfo.ColumnNames().CodDep_ApCont)
			Else
				CodDep_ApCont = objAprovacaoContratoInfo.CodDep_ApCont
			End If

			If objAprovacaoContratoInfo.IsColumnNull(objAprovacaoContratoInfo.ColumnNames().NumJusAprov_ApCont) Then
				MyBase.SetColumnNull(objAprovacaoContratoInfo.ColumnNames().NumJusAprov_ApCont)
			Else
				NumJusAprov_ApCont = objAprovacaoContratoInfo.NumJusAprov_ApCont
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates the info, hands it to the base Insert, then returns whatever Num_ApCont the info
	''' holds afterwards.
	''' </summary>
	Public Function Insert(ByVal objAprovacaoContratoInfo As AprovacaoContratoInfo) As Integer

		Try
			' Valida as informações passadas pela classe info
			Me.ValidaDados(objAprovacaoContratoInfo)

			MyBase.Insert(objAprovacaoContratoInfo)

			Return objAprovacaoContratoInfo.Num_ApCont
		Catch ex As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Validation runs before the base Alter, so an info with no UsrAprov_ApCont reaches no update.
	''' </summary>
	Public Sub Alter(ByVal objAprovacaoContratoInfo As AprovacaoContratoInfo)

		Try
			' Valida as informações passadas pela classe info
			Me.ValidaDados(objAprovacaoContratoInfo)

			MyBase.Alter(objAprovacaoContratoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info that carries only the key and passes it to the other overload, so all other
	''' fields stay at their defaults.
	''' </summary>
	Public Sub Delete(ByVal Num_ApCont As Integer)

		Try
			ValidaDELETE(Num_ApCont) 'Chama uma metodo para validar as informações

			Dim objAprovacaoContratoInfo as New AprovacaoContratoInfo

			objAprovacaoContratoInfo.Num_ApCont = Num_ApCont
	
			Delete(objAprovacaoContratoInfo) 'Chama o metodo para deletar usando objeto
	
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Delete(ByVal objAprovacaoContratoInfo As AprovacaoContratoInfo)

		Dim oT As AprovacaoContrato

		oT = New AprovacaoContrato()

		Try
			ValidaDELETE(objAprovacaoContratoInfo.Num_ApCont) 'Chama uma metodo para validar as informações

			' The base Delete runs first. The block below then removes the same key from the rows
			' loaded in memory so that the view matches.
			MyBase.Delete(objAprovacaoContratoInfo) ' Invoca o metodo delete da classe mãe passando a info como parâmetro

			' Verifica se existe algum objeto no banco de dados usando a mesma chave primária
			If Me.RowCount <> 0 Then

				' Saves the cursor position and filter, because FindByPrimaryKey moves the cursor.
				' RestaurarPosicaoFiltro puts them back after the local delete.
				MyBase.ArmazenarPosicaoEFiltro()	

				Dim objAprovacaoContratoinfo2 as New AprovacaoContratoinfo

				' A fresh info holding only the key is used for the search.
				objAprovacaoContratoinfo2.Num_ApCont = objAprovacaoContratoInfo.Num_ApCont

				MyBase.FindByPrimaryKey(objAprovacaoContratoinfo2)

                ' A miss leaves the view at EOF and nothing is deleted locally. On a hit, the
                ' current row is deleted and the change is accepted immediately.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

				MyBase.RestaurarPosicaoFiltro()	
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copying is skipped when BOF or EOF is set, that is, when there is no current row. The info is
	''' then returned with its defaults. Null optional columns are left at their defaults on the info.
	''' </summary>
	Public Function GetInfoData() As AprovacaoContratoInfo

		Dim _info as New AprovacaoContratoInfo

		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			' Required columns are copied without a null check.
			_info.Empresa_ApCont = Empresa_ApCont
			_info.CodCont_ApCont = CodCont_ApCont
			_info.UsrAprov_ApCont = UsrAprov_ApCont
			_info.DataAprov_ApCont = DataAprov_ApCont
			If Not MyBase.IsColumnNull(ColumnNames.CodCargo_ApCont) Then
				_info.CodCargo_ApCont = CodCargo_ApCont
			End If

			If Not MyBase.IsColumnNull(ColumnNames.CodDep_ApCont) Then
				_info.CodDep_ApCont = CodDep_ApCont
			End If

			If Not MyBase.IsColumnNull(ColumnNames.NumJusAprov_ApCont) Then
				_info.NumJusAprov_ApCont = NumJusAprov_ApCont
			End If

			_info.Num_ApCont = Num_ApCont
			
		End If

		Return _info

	End Function

	End class
