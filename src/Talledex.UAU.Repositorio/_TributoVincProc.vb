' Maps the TributoVincProc table onto an ADODB-backed entity. Typed and string properties read and
' write the current recordset row through the base class. Nested clause classes add filter,
' aggregate and join conditions to the entity's shared Query before a load. Loads go through
' LoadAll or LoadByPrimaryKey, which hand SQL text and a parameter list to LoadFromSql. Writes
' take a TributoVincProcInfo and validate it first, then either fill a recordset row (AddNew) or
' pass the info to the base Insert, Alter or Delete, while the overridden command builders supply
' text and parameters for the base class. Insert and update use the thirteen-column order of
' CreateParameters, while LoadByPrimaryKey, GetPrimaryKeyFields and the delete command share the
' six-column key order.
Imports System.Collections.Specialized
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL

''' <summary>
''' Base entity for table TributoVincProc, keyed on six columns: Empresa_tvp, NumParcProc_tvp,
''' NumProc_tvp, NumTri_tvp, ObraProc_tvp and TipoTri_tvp. It builds its own insert, update and
''' delete commands and keeps the loaded recordset in step after deletes.
''' </summary>
Public MustInherit Class _TributoVincProc
	Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters per column on the owning entity's query. Each column property adds
    ''' its WhereParameter once and reuses it until WhereClauseReset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
    	''' <summary>
    	''' Every read here creates a new WhereParameter and adds it to the query. Reading the same
    	''' column twice therefore adds two conditions on it, as for a lower and an upper bound. For
    	''' a single condition use the cached properties on WhereClause.
    	''' </summary>
    	<System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off keeps only its clause. Each property reaches the entity through
            ''' _clause._entity, which a nested class may read even though it is Private in
            ''' WhereClause.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


        ''' <summary>
        ''' Each read builds the condition and registers it before returning it. A read made only to
        ''' inspect the property therefore still adds a condition on Empresa_tvp to the query.
        ''' </summary>
        Public ReadOnly Property Empresa_tvp() As WhereParameter
            Get
                ' Each condition starts with Operand Equal and the column's parameter definition.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_tvp, Parameters.Empresa_tvp, WhereParameter.Operand.Equal)
                ' QuerySource is passed along with the condition, so the query receives the table
                ' name TributoVincProc each time a condition is added.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumTri_tvp() As WhereParameter
            Get
                ' The parameter definition comes from a new call into Parameters.NumTri_tvp. That
                ' call runs CriaADODBAParameter again rather than handing out a stored object.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumTri_tvp, Parameters.NumTri_tvp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property TipoTri_tvp() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoTri_tvp, Parameters.TipoTri_tvp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ObraProc_tvp() As WhereParameter
            Get
                ' ObraProc_tvp is the only key column of VarChar type, with size 5 in its
                ' parameter definition.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraProc_tvp, Parameters.ObraProc_tvp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumProc_tvp() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_tvp, Parameters.NumProc_tvp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumParcProc_tvp() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcProc_tvp, Parameters.NumParcProc_tvp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumCimp_tvp() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCimp_tvp, Parameters.NumCimp_tvp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodPgto_tvp() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPgto_tvp, Parameters.CodPgto_tvp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property TipoImposto_tvp() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoImposto_tvp, Parameters.TipoImposto_tvp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CodPgtoVariacao_tvp() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPgtoVariacao_tvp, Parameters.CodPgtoVariacao_tvp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Periodicidade_tvp() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Periodicidade_tvp, Parameters.Periodicidade_tvp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DebitoScpInc_tvp() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.DebitoScpInc_tvp, Parameters.DebitoScpInc_tvp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property EnviarMIT_tvp() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.EnviarMIT_tvp, Parameters.EnviarMIT_tvp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

            ''' <summary>
            ''' Set once by the constructor and never changed. The only place a tear-off is created,
            ''' WhereClause.TearOff, passes Me, so it always points back to the clause that owns it.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

		''' <summary>
		''' The first read adds the condition through TearOff. Later reads return the same object
		''' and add nothing.
		''' </summary>
		Public ReadOnly Property Empresa_tvp() As WhereParameter 
			Get
				' Nothing means the column has not been read since the clause was created or since
				' the last WhereClauseReset.
				If _Empresa_tvp_W Is Nothing Then
					' The add to the query happens inside the tear-off, so this is the line where
					' the condition enters the query. The cache only prevents a second add.
					_Empresa_tvp_W = TearOff.Empresa_tvp
				End If
				Return _Empresa_tvp_W
			End Get
		End Property

		Public ReadOnly Property NumTri_tvp() As WhereParameter 
			Get
				' Conditions enter the query in the order their properties are first read, not in
				' the order they are declared here. Reading NumTri_tvp before Empresa_tvp puts the
				' NumTri_tvp condition first.
				If _NumTri_tvp_W Is Nothing Then
					_NumTri_tvp_W = TearOff.NumTri_tvp
				End If
				Return _NumTri_tvp_W
			End Get
		End Property

		Public ReadOnly Property TipoTri_tvp() As WhereParameter 
			Get
				If _TipoTri_tvp_W Is Nothing Then
					_TipoTri_tvp_W = TearOff.TipoTri_tvp
				End If
				Return _TipoTri_tvp_W
			End Get
		End Property

		Public ReadOnly Property ObraProc_tvp() As WhereParameter 
			Get
				If _ObraProc_tvp_W Is Nothing Then
					_ObraProc_tvp_W = TearOff.ObraProc_tvp
				End If
				Return _ObraProc_tvp_W
			End Get
		End Property

		Public ReadOnly Property NumProc_tvp() As WhereParameter 
			Get
				If _NumProc_tvp_W Is Nothing Then
					_NumProc_tvp_W = TearOff.NumProc_tvp
				End If
				Return _NumProc_tvp_W
			End Get
		End Property

		Public ReadOnly Property NumParcProc_tvp() As WhereParameter 
			Get
				If _NumParcProc_tvp_W Is Nothing Then
					_NumParcProc_tvp_W = TearOff.NumParcProc_tvp
				End If
				Return _NumParcProc_tvp_W
			End Get
		End Property

		Public ReadOnly Property NumCimp_tvp() As WhereParameter 
			Get
				If _NumCimp_tvp_W Is Nothing Then
					_NumCimp_tvp_W = TearOff.NumCimp_tvp
				End If
				Return _NumCimp_tvp_W
			End Get
		End Property

		Public ReadOnly Property CodPgto_tvp() As WhereParameter 
			Get
				If _CodPgto_tvp_W Is Nothing Then
					_CodPgto_tvp_W = TearOff.CodPgto_tvp
				End If
				Return _CodPgto_tvp_W
			End Get
		End Property

		Public ReadOnly Property TipoImposto_tvp() As WhereParameter 
			Get
				If _TipoImposto_tvp_W Is Nothing Then
					_TipoImposto_tvp_W = TearOff.TipoImposto_tvp
				End If
				Return _TipoImposto_tvp_W
			End Get
		End Property

		Public ReadOnly Property CodPgtoVariacao_tvp() As WhereParameter 
			Get
				If _CodPgtoVariacao_tvp_W Is Nothing Then
					_CodPgtoVariacao_tvp_W = TearOff.CodPgtoVariacao_tvp
				End If
				Return _CodPgtoVariacao_tvp_W
			End Get
		End Property

		Public ReadOnly Property Periodicidade_tvp() As WhereParameter 
			Get
				If _Periodicidade_tvp_W Is Nothing Then
					_Periodicidade_tvp_W = TearOff.Periodicidade_tvp
				End If
				Return _Periodicidade_tvp_W
			End Get
		End Property

		Public ReadOnly Property DebitoScpInc_tvp() As WhereParameter 
			Get
				If _DebitoScpInc_tvp_W Is Nothing Then
					_DebitoScpInc_tvp_W = TearOff.DebitoScpInc_tvp
				End If
				Return _DebitoScpInc_tvp_W
			End Get
		End Property

		Public ReadOnly Property EnviarMIT_tvp() As WhereParameter 
			Get
				If _EnviarMIT_tvp_W Is Nothing Then
					_EnviarMIT_tvp_W = TearOff.EnviarMIT_tvp
				End If
				Return _EnviarMIT_tvp_W
			End Get
		End Property

			''' <summary>
			''' One cache slot per column, thirteen in all, matching the thirteen tear-off
			''' properties. A new column needs a slot, a cached property, a tear-off property and a
			''' line in WhereClauseReset.
			''' </summary>
			Private _Empresa_tvp_W As WhereParameter = Nothing
			Private _NumTri_tvp_W As WhereParameter = Nothing
			Private _TipoTri_tvp_W As WhereParameter = Nothing
			Private _ObraProc_tvp_W As WhereParameter = Nothing
			Private _NumProc_tvp_W As WhereParameter = Nothing
			Private _NumParcProc_tvp_W As WhereParameter = Nothing
			Private _NumCimp_tvp_W As WhereParameter = Nothing
			Private _CodPgto_tvp_W As WhereParameter = Nothing
			Private _TipoImposto_tvp_W As WhereParameter = Nothing
			Private _CodPgtoVariacao_tvp_W As WhereParameter = Nothing
			Private _Periodicidade_tvp_W As WhereParameter = Nothing
			Private _DebitoScpInc_tvp_W As WhereParameter = Nothing
			Private _EnviarMIT_tvp_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached conditions and the query's where list together. Clearing only the
		''' cache would leave old conditions in the query, and the next read would add a second one
		''' for the same column.
		''' </summary>
		Public Sub WhereClauseReset()

		' Every slot is cleared, so the next read of any column goes back through the tear-off and
		' adds a new condition.
		_Empresa_tvp_W = Nothing
		_NumTri_tvp_W = Nothing
		_TipoTri_tvp_W = Nothing
		_ObraProc_tvp_W = Nothing
		_NumProc_tvp_W = Nothing
		_NumParcProc_tvp_W = Nothing
		_NumCimp_tvp_W = Nothing
		_CodPgto_tvp_W = Nothing
		_TipoImposto_tvp_W = Nothing
		_CodPgtoVariacao_tvp_W = Nothing
		_Periodicidade_tvp_W = Nothing
		_DebitoScpInc_tvp_W = Nothing
		_EnviarMIT_tvp_W = Nothing
				' Me._entity is the same entity whose Query the tear-off writes to, so this flush
				' acts on the list those conditions were added to.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives every condition built through this clause. The tear-off
		''' reaches it as _clause._entity.
		''' </summary>
		Private _entity as BusinessEntity 
		''' <summary>
		''' Called by the entity's Where property with Me, once per entity, since that property
		''' keeps the clause it creates.
		''' </summary>
		Public Sub New (ByVal entity As BusinessEntity) 
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' One tear-off per clause, created on first use.
		''' </summary>
		Private _tearOff As TearOffWhereParameter = Nothing
		''' <summary>
		''' Callers may read TearOff directly when they need two conditions on one column, such as a
		''' range. Those reads are not cached, so the cached properties never see them.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off is given Me, so the tear-off and this clause reach one and the
					' same _entity.
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

    End Class
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Per-column aggregate parameters on the owning entity's query. Each column property adds its
	''' AggregateParameter once and reuses it until AggregateClauseReset.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

#Region "AggregateParameter TearOff's"
	''' <summary>
	''' Every read here adds a new AggregateParameter to the query, so two reads add two aggregates
	''' on the same column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			''' <summary>
			''' Like the where tear-off, this reaches the query through the private _entity of its
			''' AggregateClause.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property Empresa_tvp() As AggregateParameter
			Get
				' No Operand is given here, unlike WhereParameter. The aggregate carries only the
				' column name and its parameter definition.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_tvp, Parameters.Empresa_tvp)
				' AddAggregateParameter takes only the parameter, with no QuerySource, unlike
				' AddWhereParemeter in the where tear-off.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumTri_tvp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumTri_tvp, Parameters.NumTri_tvp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoTri_tvp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoTri_tvp, Parameters.TipoTri_tvp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraProc_tvp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraProc_tvp, Parameters.ObraProc_tvp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProc_tvp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_tvp, Parameters.NumProc_tvp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParcProc_tvp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcProc_tvp, Parameters.NumParcProc_tvp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCimp_tvp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCimp_tvp, Parameters.NumCimp_tvp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodPgto_tvp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPgto_tvp, Parameters.CodPgto_tvp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoImposto_tvp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoImposto_tvp, Parameters.TipoImposto_tvp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodPgtoVariacao_tvp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPgtoVariacao_tvp, Parameters.CodPgtoVariacao_tvp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Periodicidade_tvp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Periodicidade_tvp, Parameters.Periodicidade_tvp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DebitoScpInc_tvp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DebitoScpInc_tvp, Parameters.DebitoScpInc_tvp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EnviarMIT_tvp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EnviarMIT_tvp, Parameters.EnviarMIT_tvp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			''' <summary>
			''' Set once by the constructor to the AggregateClause that created it.
			''' </summary>
			Private _clause as AggregateClause
		End Class
#End Region	

		''' <summary>
		''' The first read adds the aggregate through TearOff. Later reads return the same object.
		''' </summary>
		Public ReadOnly Property Empresa_tvp() As AggregateParameter 
			Get
				' Nothing means no aggregate has been added for Empresa_tvp since the clause was
				' created or last reset.
				If _Empresa_tvp_W Is Nothing Then
					_Empresa_tvp_W = TearOff.Empresa_tvp
				End If
				Return _Empresa_tvp_W
			End Get
		End Property

		Public ReadOnly Property NumTri_tvp() As AggregateParameter 
			Get
				If _NumTri_tvp_W Is Nothing Then
					_NumTri_tvp_W = TearOff.NumTri_tvp
				End If
				Return _NumTri_tvp_W
			End Get
		End Property

		Public ReadOnly Property TipoTri_tvp() As AggregateParameter 
			Get
				If _TipoTri_tvp_W Is Nothing Then
					_TipoTri_tvp_W = TearOff.TipoTri_tvp
				End If
				Return _TipoTri_tvp_W
			End Get
		End Property

		Public ReadOnly Property ObraProc_tvp() As AggregateParameter 
			Get
				If _ObraProc_tvp_W Is Nothing Then
					_ObraProc_tvp_W = TearOff.ObraProc_tvp
				End If
				Return _ObraProc_tvp_W
			End Get
		End Property

		Public ReadOnly Property NumProc_tvp() As AggregateParameter 
			Get
				If _NumProc_tvp_W Is Nothing Then
					_NumProc_tvp_W = TearOff.NumProc_tvp
				End If
				Return _NumProc_tvp_W
			End Get
		End Property

		Public ReadOnly Property NumParcProc_tvp() As AggregateParameter 
			Get
				If _NumParcProc_tvp_W Is Nothing Then
					_NumParcProc_tvp_W = TearOff.NumParcProc_tvp
				End If
				Return _NumParcProc_tvp_W
			End Get
		End Property

		Public ReadOnly Property NumCimp_tvp() As AggregateParameter 
			Get
				If _NumCimp_tvp_W Is Nothing Then
					_NumCimp_tvp_W = TearOff.NumCimp_tvp
				End If
				Return _NumCimp_tvp_W
			End Get
		End Property

		Public ReadOnly Property CodPgto_tvp() As AggregateParameter 
			Get
				If _CodPgto_tvp_W Is Nothing Then
					_CodPgto_tvp_W = TearOff.CodPgto_tvp
				End If
				Return _CodPgto_tvp_W
			End Get
		End Property

		Public ReadOnly Property TipoImposto_tvp() As AggregateParameter 
			Get
				If _TipoImposto_tvp_W Is Nothing Then
					_TipoImposto_tvp_W = TearOff.TipoImposto_tvp
				End If
				Return _TipoImposto_tvp_W
			End Get
		End Property

		Public ReadOnly Property CodPgtoVariacao_tvp() As AggregateParameter 
			Get
				If _CodPgtoVariacao_tvp_W Is Nothing Then
					_CodPgtoVariacao_tvp_W = TearOff.CodPgtoVariacao_tvp
				End If
				Return _CodPgtoVariacao_tvp_W
			End Get
		End Property

		Public ReadOnly Property Periodicidade_tvp() As AggregateParameter 
			Get
				If _Periodicidade_tvp_W Is Nothing Then
					_Periodicidade_tvp_W = TearOff.Periodicidade_tvp
				End If
				Return _Periodicidade_tvp_W
			End Get
		End Property

		Public ReadOnly Property DebitoScpInc_tvp() As AggregateParameter 
			Get
				If _DebitoScpInc_tvp_W Is Nothing Then
					_DebitoScpInc_tvp_W = TearOff.DebitoScpInc_tvp
				End If
				Return _DebitoScpInc_tvp_W
			End Get
		End Property

		Public ReadOnly Property EnviarMIT_tvp() As AggregateParameter 
			Get
				If _EnviarMIT_tvp_W Is Nothing Then
					_EnviarMIT_tvp_W = TearOff.EnviarMIT_tvp
				End If
				Return _EnviarMIT_tvp_W
			End Get
		End Property


			''' <summary>
			''' These slots share their names with the WhereClause slots but belong to
			''' AggregateClause. The two caches are independent and are reset by separate methods.
			''' </summary>
			Private _Empresa_tvp_W As AggregateParameter = Nothing
			Private _NumTri_tvp_W As AggregateParameter = Nothing
			Private _TipoTri_tvp_W As AggregateParameter = Nothing
			Private _ObraProc_tvp_W As AggregateParameter = Nothing
			Private _NumProc_tvp_W As AggregateParameter = Nothing
			Private _NumParcProc_tvp_W As AggregateParameter = Nothing
			Private _NumCimp_tvp_W As AggregateParameter = Nothing
			Private _CodPgto_tvp_W As AggregateParameter = Nothing
			Private _TipoImposto_tvp_W As AggregateParameter = Nothing
			Private _CodPgtoVariacao_tvp_W As AggregateParameter = Nothing
			Private _Periodicidade_tvp_W As AggregateParameter = Nothing
			Private _DebitoScpInc_tvp_W As AggregateParameter = Nothing
			Private _EnviarMIT_tvp_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cache and flushes the query's aggregates together. Doing only one of the two
		''' leaves the cache and the query out of step.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_tvp_W = Nothing
		_NumTri_tvp_W = Nothing
		_TipoTri_tvp_W = Nothing
		_ObraProc_tvp_W = Nothing
		_NumProc_tvp_W = Nothing
		_NumParcProc_tvp_W = Nothing
		_NumCimp_tvp_W = Nothing
		_CodPgto_tvp_W = Nothing
		_TipoImposto_tvp_W = Nothing
		_CodPgtoVariacao_tvp_W = Nothing
		_Periodicidade_tvp_W = Nothing
		_DebitoScpInc_tvp_W = Nothing
		_EnviarMIT_tvp_W = Nothing
				' Only the aggregate flush is called here. Where conditions on the same query go
				' through WhereClauseReset instead.
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives the aggregates. It is set by the constructor, which the
		''' entity's Aggregate property calls with Me.
		''' </summary>
		Private _entity as BusinessEntity
		Public Sub New (ByVal entity As BusinessEntity) 
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on first read of TearOff and kept, so every cached aggregate on this clause goes
		''' through one tear-off.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter = Nothing
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	End Class
#End Region	

#Region "Fields Collection"

    ''' <summary>
    ''' One Field slot per column, handed to GetField together with the column name by the typed
    ''' properties.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' The slot starts as Nothing and is handed to GetField on every typed read or write of
        ''' Empresa_tvp. If GetField takes that argument ByRef, VB writes the result back through
        ''' this setter after the call.
        ''' </summary>
        Public Property Empresa_tvp() As Field
            Get
                Return _Empresa_tvp
            End Get
            Set(ByVal Value As Field)
                _Empresa_tvp = Value
            End Set
        End Property

        Public Property NumTri_tvp() As Field
            Get
                Return _NumTri_tvp
            End Get
            Set(ByVal Value As Field)
                _NumTri_tvp = Value
            End Set
        End Property

        Public Property TipoTri_tvp() As Field
            Get
                Return _TipoTri_tvp
            End Get
            Set(ByVal Value As Field)
                _TipoTri_tvp = Value
            End Set
        End Property

        Public Property ObraProc_tvp() As Field
            Get
                Return _ObraProc_tvp
            End Get
            Set(ByVal Value As Field)
                _ObraProc_tvp = Value
            End Set
        End Property

        Public Property NumProc_tvp() As Field
            Get
                Return _NumProc_tvp
            End Get
            Set(ByVal Value As Field)
                _NumProc_tvp = Value
            End Set
        End Property

        Public Property NumParcProc_tvp() As Field
            Get
                Return _NumParcProc_tvp
            End Get
            Set(ByVal Value As Field)
                _NumParcProc_tvp = Value
            End Set
        End Property

        Public Property NumCimp_tvp() As Field
            Get
                Return _NumCimp_tvp
            End Get
            Set(ByVal Value As Field)
                _NumCimp_tvp = Value
            End Set
        End Property

        Public Property CodPgto_tvp() As Field
            Get
                Return _CodPgto_tvp
            End Get
            Set(ByVal Value As Field)
                _CodPgto_tvp = Value
            End Set
        End Property

        Public Property TipoImposto_tvp() As Field
            Get
                Return _TipoImposto_tvp
            End Get
            Set(ByVal Value As Field)
                _TipoImposto_tvp = Value
            End Set
        End Property

        Public Property CodPgtoVariacao_tvp() As Field
            Get
                Return _CodPgtoVariacao_tvp
            End Get
            Set(ByVal Value As Field)
                _CodPgtoVariacao_tvp = Value
            End Set
        End Property

        Public Property Periodicidade_tvp() As Field
            Get
                Return _Periodicidade_tvp
            End Get
            Set(ByVal Value As Field)
                _Periodicidade_tvp = Value
            End Set
        End Property

        Public Property DebitoScpInc_tvp() As Field
            Get
                Return _DebitoScpInc_tvp
            End Get
            Set(ByVal Value As Field)
                _DebitoScpInc_tvp = Value
            End Set
        End Property

        Public Property EnviarMIT_tvp() As Field
            Get
                Return _EnviarMIT_tvp
            End Get
            Set(ByVal Value As Field)
                _EnviarMIT_tvp = Value
            End Set
        End Property

        ''' <summary>
        ''' Plain backing fields with no initializer, so each holds Nothing until it is set.
        ''' </summary>
        Private _Empresa_tvp As Field
        Private _NumTri_tvp As Field
        Private _TipoTri_tvp As Field
        Private _ObraProc_tvp As Field
        Private _NumProc_tvp As Field
        Private _NumParcProc_tvp As Field
        Private _NumCimp_tvp As Field
        Private _CodPgto_tvp As Field
        Private _TipoImposto_tvp As Field
        Private _CodPgtoVariacao_tvp As Field
        Private _Periodicidade_tvp As Field
        Private _DebitoScpInc_tvp As Field
        Private _EnviarMIT_tvp As Field

    End Class

    ''' <summary>
    ''' One MyFields per entity, created with it and shared by the typed properties and the s_
    ''' properties.
    ''' </summary>
    Private fields As MyFields = New MyFields
#End Region

    ''' <summary>
    ''' QuerySource is the table name used in every SQL text this class builds.
    ''' </summary>
    Public Sub New()
        ' Set in the constructor, so it is in place before LoadAll, LoadByPrimaryKey, the where
        ' tear-off or any command builder reads it.
        Me.QuerySource = "TributoVincProc"
    End Sub

    ''' <summary>
    ''' Pass-through to the base AddNew. The overload taking a TributoVincProcInfo adds validation,
    ''' the key lookup and the column copy.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
        
    End Sub

    ''' <summary>
    ''' Loads every row. No parameters are passed.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' Nothing stands for no parameter list, as the statement has no markers.
        Dim parameters As ListDictionary = Nothing
        

        ' The table name is appended without brackets here, while LoadByPrimaryKey, insert and
        ' delete wrap it in brackets. TributoVincProc contains nothing that needs them.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)

    End Function


    ''' <summary>
    ''' The argument types follow the parameter definitions: Short for SmallInt, Integer for Int,
    ''' String for VarChar and Byte for TinyInt. The Boolean result is whatever LoadFromSql returns.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_tvp As Short, ByVal NumParcProc_tvp As Short, ByVal NumProc_tvp As Integer, ByVal NumTri_tvp As Integer, ByVal ObraProc_tvp As String, ByVal TipoTri_tvp As Byte) As Boolean

        ' A ListDictionary enumerates in insertion order, so the order of the Add calls below is
        ' the order in which the parameters reach CriaDeclaracaoParametros and LoadFromSql.
        Dim parameters As ListDictionary = New ListDictionary
        Dim c_Where As String = ""
        ' Key values go in the order Empresa, NumParcProc, NumProc, NumTri, ObraProc, TipoTri.
        ' This is the order of GetPrimaryKeyFields and of the delete command, so keep all three
        ' lists in step if the key changes.
        parameters.Add(_TributoVincProc.Parameters.Empresa_tvp, Empresa_tvp)
        ' Each entry's key is a Parameter object from Parameters, and its value is the matching
        ' argument of this method.
        parameters.Add(_TributoVincProc.Parameters.NumParcProc_tvp, NumParcProc_tvp)
        parameters.Add(_TributoVincProc.Parameters.NumProc_tvp, NumProc_tvp)
        parameters.Add(_TributoVincProc.Parameters.NumTri_tvp, NumTri_tvp)
        parameters.Add(_TributoVincProc.Parameters.ObraProc_tvp, ObraProc_tvp)
        parameters.Add(_TributoVincProc.Parameters.TipoTri_tvp, TipoTri_tvp)
        ' The text built from the parameter list goes in front of the SELECT. The statement sent
        ' is that prefix, then the SELECT, then the key condition.
        Dim c_strSQLDeclare As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)

            ' c_Where is still empty here, so this only ends the text with "WHERE ". The key
            ' condition is assigned on the next line and appended in the return. Assigning c_Where
            ' before this line would put the key condition into the SQL twice.
            c_strSQLDeclare = c_strSQLDeclare & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + c_Where
            c_Where = Me.GetWherePrimaryKey()
            ' The six key values travel in the parameter list, not in the SQL text.
            Return MyBase.LoadFromSql(c_strSQLDeclare & c_Where, parameters)

    End Function

    ''' <summary>
    ''' A Static local in an instance method keeps one TributoVincProcColumnNames per entity
    ''' instance, built on the first call.
    ''' </summary>
    Public Function ColumnNamesCOM() As TributoVincProcColumnNames
        Static objColumnNames As TributoVincProcColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New TributoVincProcColumnNames
        End If
        ' Returns the same object on every call for this entity. Its properties return literal
        ' column names, the same text as the ColumnNames constants.
        Return objColumnNames
    End Function

	#Region "Bag do .NET"

    ''' <summary>
    ''' Each property builds a new Parameter on every read, so each command gets its own objects.
    ''' Size is 0 for fixed-width types and the maximum length for VarChar.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

            ''' <summary>
            ''' The parameter name is the column name with an @ in front. GetInsertCommand strips
            ''' the @ to rebuild the column list, so a name here must match its column exactly.
            ''' </summary>
            Public Shared ReadOnly Property Empresa_tvp() As Parameter        
			    Get
				    ' SmallInt with size 0. The typed Empresa_tvp property reads and writes it as
				    ' a Short.
				    Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_tvp", System.Data.SqlDbType.SmallInt, 0)
			    End Get
        End Property

            Public Shared ReadOnly Property NumTri_tvp() As Parameter        
			    Get
				    Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumTri_tvp", System.Data.SqlDbType.Int, 0)
			    End Get
        End Property

            Public Shared ReadOnly Property TipoTri_tvp() As Parameter        
			    Get
				    Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoTri_tvp", System.Data.SqlDbType.TinyInt, 0)
			    End Get
        End Property

            Public Shared ReadOnly Property ObraProc_tvp() As Parameter        
			    Get
				    ' Size 5 is the declared length, and VarChar passes the text as non-Unicode.
				    Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObraProc_tvp", System.Data.SqlDbType.VarChar, 5)
			    End Get
        End Property

            Public Shared ReadOnly Property NumProc_tvp() As Parameter        
			    Get
				    Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProc_tvp", System.Data.SqlDbType.Int, 0)
			    End Get
        End Property

            Public Shared ReadOnly Property NumParcProc_tvp() As Parameter        
			    Get
				    Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumParcProc_tvp", System.Data.SqlDbType.SmallInt, 0)
			    End Get
        End Property

            Public Shared ReadOnly Property NumCimp_tvp() As Parameter        
			    Get
				    Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCimp_tvp", System.Data.SqlDbType.Int, 0)
			    End Get
        End Property

            Public Shared ReadOnly Property CodPgto_tvp() As Parameter        
			    Get
				    ' VarChar 10 for CodPgto_tvp. The two other code columns below use lengths 3
				    ' and 2.
				    Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodPgto_tvp", System.Data.SqlDbType.VarChar, 10)
			    End Get
        End Property

            Public Shared ReadOnly Property TipoImposto_tvp() As Parameter        
			    Get
				    ' TinyInt maps to Byte in the typed property, so values run from 0 to 255.
				    Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoImposto_tvp", System.Data.SqlDbType.TinyInt, 0)
			    End Get
        End Property

            Public Shared ReadOnly Property CodPgtoVariacao_tvp() As Parameter        
			    Get
				    Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodPgtoVariacao_tvp", System.Data.SqlDbType.VarChar, 3)
			    End Get
        End Property

            Public Shared ReadOnly Property Periodicidade_tvp() As Parameter        
			    Get
				    Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Periodicidade_tvp", System.Data.SqlDbType.VarChar, 2)
			    End Get
        End Property

            Public Shared ReadOnly Property DebitoScpInc_tvp() As Parameter        
			    Get
				    Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DebitoScpInc_tvp", System.Data.SqlDbType.TinyInt, 0)
			    End Get
        End Property

            Public Shared ReadOnly Property EnviarMIT_tvp() As Parameter        
			    Get
				    ' Bit carries the Boolean EnviarMIT_tvp.
				    Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EnviarMIT_tvp", System.Data.SqlDbType.Bit, 0)
			    End Get
        End Property


    End Class
#End Region	

#Region "ColumnNames"

    ''' <summary>
    ''' COM-visible column names. ColumnNames below holds the same strings as constants for .NET
    ''' callers, so both must change together.
    ''' </summary>
    <ComClass()> _
    Public Class TributoVincProcColumnNames

        ''' <summary>
        ''' ComClass exposes this class and its public members to COM. ColumnNamesCOM hands out one
        ''' instance per entity.
        ''' </summary>
        Public ReadOnly Property Empresa_tvp() As String
            Get
                Return "Empresa_tvp"
            End Get
        End Property

        Public ReadOnly Property NumTri_tvp() As String
            Get
                Return "NumTri_tvp"
            End Get
        End Property

        Public ReadOnly Property TipoTri_tvp() As String
            Get
                Return "TipoTri_tvp"
            End Get
        End Property

        Public ReadOnly Property ObraProc_tvp() As String
            Get
                Return "ObraProc_tvp"
            End Get
        End Property

        Public ReadOnly Property NumProc_tvp() As String
            Get
                Return "NumProc_tvp"
            End Get
        End Property

        Public ReadOnly Property NumParcProc_tvp() As String
            Get
                Return "NumParcProc_tvp"
            End Get
        End Property

        Public ReadOnly Property NumCimp_tvp() As String
            Get
                Return "NumCimp_tvp"
            End Get
        End Property

        Public ReadOnly Property CodPgto_tvp() As String
            Get
                Return "CodPgto_tvp"
            End Get
        End Property

        Public ReadOnly Property TipoImposto_tvp() As String
            Get
                Return "TipoImposto_tvp"
            End Get
        End Property

        Public ReadOnly Property CodPgtoVariacao_tvp() As String
            Get
                Return "CodPgtoVariacao_tvp"
            End Get
        End Property

        Public ReadOnly Property Periodicidade_tvp() As String
            Get
                Return "Periodicidade_tvp"
            End Get
        End Property

        Public ReadOnly Property DebitoScpInc_tvp() As String
            Get
                Return "DebitoScpInc_tvp"
            End Get
        End Property

        Public ReadOnly Property EnviarMIT_tvp() As String
            Get
                Return "EnviarMIT_tvp"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Hidden from COM. These constants serve .NET callers and every tear-off, typed property and
    ''' join condition in this class.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class ColumnNames
        
            ''' <summary>
            ''' Const values are copied into calling code when it compiles. A change here reaches
            ''' another assembly only after that assembly is rebuilt.
            ''' </summary>
            Public Const Empresa_tvp As String = "Empresa_tvp"
            Public Const NumTri_tvp As String = "NumTri_tvp"
            Public Const TipoTri_tvp As String = "TipoTri_tvp"
            Public Const ObraProc_tvp As String = "ObraProc_tvp"
            Public Const NumProc_tvp As String = "NumProc_tvp"
            Public Const NumParcProc_tvp As String = "NumParcProc_tvp"
            Public Const NumCimp_tvp As String = "NumCimp_tvp"
            Public Const CodPgto_tvp As String = "CodPgto_tvp"
            Public Const TipoImposto_tvp As String = "TipoImposto_tvp"
            Public Const CodPgtoVariacao_tvp As String = "CodPgtoVariacao_tvp"
            Public Const Periodicidade_tvp As String = "Periodicidade_tvp"
            Public Const DebitoScpInc_tvp As String = "DebitoScpInc_tvp"
            Public Const EnviarMIT_tvp As String = "EnviarMIT_tvp"

    End Class
#End Region	
	
#Region "Properties" 
		''' <summary>
		''' The typed accessors match the parameter types: SmallInt to Short, Int to Integer,
		''' TinyInt to Byte, VarChar to String and Bit to Boolean.
		''' </summary>
		Public Overridable Property Empresa_tvp() As Short
			Get
				' GetField resolves the column's field through the MyFields slot and the column
				' name, and GetShort reads it as a Short.
				Return MyBase.GetShort(MyBase.GetField(fields.Empresa_tvp, ColumnNames.Empresa_tvp))
			End Get
			Set(ByVal Value As Short)
			    ' The setter calls Me.SetShort while the getter calls MyBase.GetShort. Me
			    ' dispatches to an override in a derived class if SetShort has one, while MyBase
			    ' always uses the base version.
			    Me.SetShort(MyBase.GetField(fields.Empresa_tvp, ColumnNames.Empresa_tvp), Value)
			End Set
		End Property

		Public Overridable Property NumTri_tvp() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumTri_tvp, ColumnNames.NumTri_tvp))
			End Get
			Set(ByVal Value As Integer)
			    Me.SetInteger(MyBase.GetField(fields.NumTri_tvp, ColumnNames.NumTri_tvp), Value)
			End Set
		End Property

		Public Overridable Property TipoTri_tvp() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.TipoTri_tvp, ColumnNames.TipoTri_tvp))
			End Get
			Set(ByVal Value As Byte)
			    Me.SetByte(MyBase.GetField(fields.TipoTri_tvp, ColumnNames.TipoTri_tvp), Value)
			End Set
		End Property

		''' <summary>
		''' VarChar columns map to String through GetString and SetString. The length in the
		''' parameter definition is not checked by this property.
		''' </summary>
		Public Overridable Property ObraProc_tvp() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.ObraProc_tvp, ColumnNames.ObraProc_tvp))
			End Get
			Set(ByVal Value As String)
			    Me.SetString(MyBase.GetField(fields.ObraProc_tvp, ColumnNames.ObraProc_tvp), Value)
			End Set
		End Property

		Public Overridable Property NumProc_tvp() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_tvp, ColumnNames.NumProc_tvp))
			End Get
			Set(ByVal Value As Integer)
			    Me.SetInteger(MyBase.GetField(fields.NumProc_tvp, ColumnNames.NumProc_tvp), Value)
			End Set
		End Property

		Public Overridable Property NumParcProc_tvp() As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.NumParcProc_tvp, ColumnNames.NumParcProc_tvp))
			End Get
			Set(ByVal Value As Short)
			    Me.SetShort(MyBase.GetField(fields.NumParcProc_tvp, ColumnNames.NumParcProc_tvp), Value)
			End Set
		End Property

		Public Overridable Property NumCimp_tvp() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumCimp_tvp, ColumnNames.NumCimp_tvp))
			End Get
			Set(ByVal Value As Integer)
			    Me.SetInteger(MyBase.GetField(fields.NumCimp_tvp, ColumnNames.NumCimp_tvp), Value)
			End Set
		End Property

		Public Overridable Property CodPgto_tvp() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CodPgto_tvp, ColumnNames.CodPgto_tvp))
			End Get
			Set(ByVal Value As String)
			    Me.SetString(MyBase.GetField(fields.CodPgto_tvp, ColumnNames.CodPgto_tvp), Value)
			End Set
		End Property

		Public Overridable Property TipoImposto_tvp() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.TipoImposto_tvp, ColumnNames.TipoImposto_tvp))
			End Get
			Set(ByVal Value As Byte)
			    Me.SetByte(MyBase.GetField(fields.TipoImposto_tvp, ColumnNames.TipoImposto_tvp), Value)
			End Set
		End Property

		Public Overridable Property CodPgtoVariacao_tvp() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CodPgtoVariacao_tvp, ColumnNames.CodPgtoVariacao_tvp))
			End Get
			Set(ByVal Value As String)
			    Me.SetString(MyBase.GetField(fields.CodPgtoVariacao_tvp, ColumnNames.CodPgtoVariacao_tvp), Value)
			End Set
		End Property

		Public Overridable Property Periodicidade_tvp() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Periodicidade_tvp, ColumnNames.Periodicidade_tvp))
			End Get
			Set(ByVal Value As String)
			    Me.SetString(MyBase.GetField(fields.Periodicidade_tvp, ColumnNames.Periodicidade_tvp), Value)
			End Set
		End Property

		Public Overridable Property DebitoScpInc_tvp() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.DebitoScpInc_tvp, ColumnNames.DebitoScpInc_tvp))
			End Get
			Set(ByVal Value As Byte)
			    Me.SetByte(MyBase.GetField(fields.DebitoScpInc_tvp, ColumnNames.DebitoScpInc_tvp), Value)
			End Set
		End Property

		''' <summary>
		''' The Bit column is read through GetBoolean and written through SetBoolean.
		''' </summary>
		Public Overridable Property EnviarMIT_tvp() As Boolean
			Get
				Return MyBase.GetBoolean(MyBase.GetField(fields.EnviarMIT_tvp, ColumnNames.EnviarMIT_tvp))
			End Get
			Set(ByVal Value As Boolean)
			    Me.SetBoolean(MyBase.GetField(fields.EnviarMIT_tvp, ColumnNames.EnviarMIT_tvp), Value)
			End Set
		End Property


#End Region  
	
#Region "String Properties" 

		''' <summary>
		''' String form of the column. An empty string stores NULL, and NULL reads back as an empty
		''' string. In VB, comparing Nothing with String.Empty is True, so Nothing also stores NULL.
		''' Any other text is converted and written through the typed property.
		''' </summary>
		Public Overridable Property s_Empresa_tvp() As String
			Get
				' IsColumnNull is checked first, so the conversion below is never asked to format
				' a NULL.
				If Me.IsColumnNull(ColumnNames.Empresa_tvp) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_tvp, ColumnNames.Empresa_tvp))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value then
					Me.SetColumnNull(ColumnNames.Empresa_tvp)
				Else
					' Example: s_Empresa_tvp = "12" converts through SetShortAsString and writes
					' through the Empresa_tvp setter. s_Empresa_tvp = "" instead marks the column
					' NULL without touching that setter.
					Me.Empresa_tvp = MyBase.SetShortAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumTri_tvp() As String
			Get
				If Me.IsColumnNull(ColumnNames.NumTri_tvp) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumTri_tvp, ColumnNames.NumTri_tvp))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value then
					Me.SetColumnNull(ColumnNames.NumTri_tvp)
				Else
					Me.NumTri_tvp = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_TipoTri_tvp() As String
			Get
				If Me.IsColumnNull(ColumnNames.TipoTri_tvp) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoTri_tvp, ColumnNames.TipoTri_tvp))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value then
					Me.SetColumnNull(ColumnNames.TipoTri_tvp)
				Else
					' The result of SetByteAsString is assigned to a Byte property, so the stored
					' value lies between 0 and 255.
					Me.TipoTri_tvp = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_ObraProc_tvp() As String
			Get
				If Me.IsColumnNull(ColumnNames.ObraProc_tvp) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraProc_tvp, ColumnNames.ObraProc_tvp))
				End If
			End Get
			Set(ByVal Value As String)
				' For a string column, this means an empty text cannot be stored through
				' s_ObraProc_tvp, because it becomes NULL. Writing ObraProc_tvp directly goes
				' through SetString instead.
				If String.Empty = Value then
					Me.SetColumnNull(ColumnNames.ObraProc_tvp)
				Else
					' SetStringAsString handles the text before it reaches the String setter, the
					' same path the numeric columns take through their own conversions.
					Me.ObraProc_tvp = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumProc_tvp() As String
			Get
				If Me.IsColumnNull(ColumnNames.NumProc_tvp) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_tvp, ColumnNames.NumProc_tvp))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value then
					Me.SetColumnNull(ColumnNames.NumProc_tvp)
				Else
					Me.NumProc_tvp = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumParcProc_tvp() As String
			Get
				If Me.IsColumnNull(ColumnNames.NumParcProc_tvp) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.NumParcProc_tvp, ColumnNames.NumParcProc_tvp))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value then
					Me.SetColumnNull(ColumnNames.NumParcProc_tvp)
				Else
					Me.NumParcProc_tvp = MyBase.SetShortAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumCimp_tvp() As String
			Get
				If Me.IsColumnNull(ColumnNames.NumCimp_tvp) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCimp_tvp, ColumnNames.NumCimp_tvp))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value then
					Me.SetColumnNull(ColumnNames.NumCimp_tvp)
				Else
					Me.NumCimp_tvp = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_CodPgto_tvp() As String
			Get
				If Me.IsColumnNull(ColumnNames.CodPgto_tvp) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.CodPgto_tvp, ColumnNames.CodPgto_tvp))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value then
					Me.SetColumnNull(ColumnNames.CodPgto_tvp)
				Else
					Me.CodPgto_tvp = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_TipoImposto_tvp() As String
			Get
				If Me.IsColumnNull(ColumnNames.TipoImposto_tvp) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoImposto_tvp, ColumnNames.TipoImposto_tvp))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value then
					Me.SetColumnNull(ColumnNames.TipoImposto_tvp)
				Else
					Me.TipoImposto_tvp = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_CodPgtoVariacao_tvp() As String
			Get
				If Me.IsColumnNull(ColumnNames.CodPgtoVariacao_tvp) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.CodPgtoVariacao_tvp, ColumnNames.CodPgtoVariacao_tvp))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value then
					Me.SetColumnNull(ColumnNames.CodPgtoVariacao_tvp)
				Else
					Me.CodPgtoVariacao_tvp = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Periodicidade_tvp() As String
			Get
				If Me.IsColumnNull(ColumnNames.Periodicidade_tvp) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Periodicidade_tvp, ColumnNames.Periodicidade_tvp))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value then
					Me.SetColumnNull(ColumnNames.Periodicidade_tvp)
				Else
					Me.Periodicidade_tvp = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_DebitoScpInc_tvp() As String
			Get
				If Me.IsColumnNull(ColumnNames.DebitoScpInc_tvp) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.DebitoScpInc_tvp, ColumnNames.DebitoScpInc_tvp))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value then
					Me.SetColumnNull(ColumnNames.DebitoScpInc_tvp)
				Else
					Me.DebitoScpInc_tvp = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_EnviarMIT_tvp() As String
			Get
				If Me.IsColumnNull(ColumnNames.EnviarMIT_tvp) Then
					Return String.Empty
				Else
					' GetBooleanAsString gives the text form of the Bit column.
					Return MyBase.GetBooleanAsString(MyBase.GetField(fields.EnviarMIT_tvp, ColumnNames.EnviarMIT_tvp))
				End If
			End Get
			Set(ByVal Value As String)
				' Empty text becomes NULL. Any other text goes through SetBooleanAsString into the
				' Boolean setter.
				If String.Empty = Value then
					Me.SetColumnNull(ColumnNames.EnviarMIT_tvp)
				Else
					Me.EnviarMIT_tvp = MyBase.SetBooleanAsString(Value)
				End If
			End Set
		End Property


#End Region  

#Region "Where Clause"
		''' <summary>
		''' Created on first use and kept for the life of the entity, so cached conditions remain
		''' until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Where As WhereClause
			Get
				' The clause is built with Me, which ties its tear-off and cached conditions to
				' this entity's Query.
				If _whereClause Is Nothing Then
					_whereClause = new WhereClause(Me)
				End If
	
				Return _whereClause
			End Get
		End Property
	
	

		Private _whereClause as WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"

		''' <summary>
		''' Created on first use and kept for the life of the entity, so cached aggregates remain
		''' until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Aggregate As AggregateClause
			Get
				If _aggregateClause Is Nothing Then
					' Built with Me, so every aggregate read through it lands in this entity's
					' Query.
					_aggregateClause = new AggregateClause(Me)
				End If
	
				Return _aggregateClause
			End Get
		End Property
	
	

		Private _aggregateClause as AggregateClause = Nothing
#End Region	

	''' <summary>
	''' Parameters are appended here without values. The command carries only their names, types and
	''' sizes.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		' A new command is built on every call, so no parameter or text carries over between
		' inserts.
		Dim insertCommand As Command = new CommandClass()
		Dim strSQLInsert As StringBuilder = new StringBuilder
		Dim strSQLValues As StringBuilder = new StringBuilder
		
		
		' adCmdText tells ADO that the text is a SQL statement rather than a table or stored
		' procedure name.
		insertCommand.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' The order of CreateParameters fixes both the column list and the positional ? markers,
		' so each value lands in the column at the same position.
		CreateParameters(insertCommand)

		'Monta as colunas e os parametros da instrução insert
		for Each Parameter as Parameter in insertCommand.Parameters
			' The column name is the parameter name without its @, so @NumTri_tvp becomes
			' [NumTri_tvp],.
			strSQLInsert.Append("[")
			' Replace drops every @ in the name, and each name in Parameters has only the leading
			' one.
			strSQLInsert.Append(Parameter.Name.Replace("@","") )
			strSQLInsert.Append("],")
			' Every pass leaves a trailing comma, and the Format below cuts the last character of
			' each builder. With 13 parameters this gives 13 bracketed names and 13 markers. An
			' empty parameter list would make the length -1 and fail.
			strSQLValues.Append("?,")
			Next
		
		'Limpa a última virgula da instrução
		insertCommand.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  " , me.QuerySource , strSQLInsert.ToString(0, strSQLInsert.Length - 1), strSQLValues.ToString(0, strSQLValues.Length - 1)) 

				
		' The finished text is INSERT INTO [TributoVincProc]
		' ([Empresa_tvp],[NumTri_tvp],...,[EnviarMIT_tvp]) VALUES (?,?,...,?), with thirteen
		' names, thirteen markers and two trailing spaces from the format string.
		Return insertCommand
		
	End Function

	Protected Overrides Function GetUpdateCommand() As Command

		' Built anew on each call, like the insert command.
		Dim updateCommand As Command = new CommandClass()

		' adCmdText, as for insert, so the text from GetSQLUpdate is run as a SQL statement.
		updateCommand.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(updateCommand)
		' The base class builds the text from the full collection, so the update covers all 13
		' columns in CreateParameters order.
		updateCommand.CommandText = MyBase.GetSQLUpdate(updateCommand.Parameters)
	    

		Return updateCommand
		
	End Function	

	Protected Overrides Function GetDeleteCommand() As Command

        Dim strSQLDelete As StringBuilder = new StringBuilder
	    Dim deleteCommand As Command = new CommandClass()

		' adCmdText, as for insert and update.
		deleteCommand.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	    ' Only the six key parameters are bound, in GetPrimaryKeyFields order rather than
	    ' CreateParameters order. Non-key values play no part in the delete.
	    deleteCommand.Parameters.Append(Parameters.Empresa_tvp)
	    deleteCommand.Parameters.Append(Parameters.NumParcProc_tvp)
	    deleteCommand.Parameters.Append(Parameters.NumProc_tvp)
	    deleteCommand.Parameters.Append(Parameters.NumTri_tvp)
	    deleteCommand.Parameters.Append(Parameters.ObraProc_tvp)
	    deleteCommand.Parameters.Append(Parameters.TipoTri_tvp)
    	' The declaration prefix comes first, and the DELETE is appended after it.
    	deleteCommand.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(deleteCommand)
		deleteCommand.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + _
			Me.GetWherePrimaryKey()
		' No values are set on the six parameters in this method, only their definitions.
		Return deleteCommand	
		
	End Function

	''' <summary>
	''' Fixes the column order for insert and update, with one parameter per column and 13 in all. A
	''' column added to the table needs its parameter here too, or insert and update leave it out.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

        ' Key columns are spread through this list rather than grouped. After Empresa come NumTri,
        ' TipoTri, ObraProc, NumProc and NumParcProc, an order that differs from the key order of
        ' the delete command.
        cmd.Parameters.Append(Parameters.Empresa_tvp)
        cmd.Parameters.Append(Parameters.NumTri_tvp)
        cmd.Parameters.Append(Parameters.TipoTri_tvp)
        cmd.Parameters.Append(Parameters.ObraProc_tvp)
        cmd.Parameters.Append(Parameters.NumProc_tvp)
        cmd.Parameters.Append(Parameters.NumParcProc_tvp)
        cmd.Parameters.Append(Parameters.NumCimp_tvp)
        cmd.Parameters.Append(Parameters.CodPgto_tvp)
        cmd.Parameters.Append(Parameters.TipoImposto_tvp)
        cmd.Parameters.Append(Parameters.CodPgtoVariacao_tvp)
        cmd.Parameters.Append(Parameters.Periodicidade_tvp)
        cmd.Parameters.Append(Parameters.DebitoScpInc_tvp)
        ' Every Parameters property appears here exactly once, thirteen in all.
        cmd.Parameters.Append(Parameters.EnviarMIT_tvp)

	End Sub
	

    ''' <summary>
    ''' The six key columns, in the same order used by LoadByPrimaryKey and the delete command.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' These are literal strings, not ColumnNames constants, so a renamed column must be
        ' changed here by hand as well.
        return new String() {"Empresa_tvp", "NumParcProc_tvp", "NumProc_tvp", _
            "NumTri_tvp", "ObraProc_tvp", "TipoTri_tvp"}
    End Function

    ''' <summary>
    ''' Positions the cursor by counting moves from the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An index at or past RowCount makes RowCount - 1 moves, so 7 with 5 rows ends where 5
        ' would.
        If Index >= Me.RowCount Then
            ' With no rows, RowCount is 0 and any Index of 0 or more takes this branch. The loop
            ' from 0 to -2 then makes no moves.
            Me.Rewind()
            ' With 5 rows the loop runs 0 To 3, four moves, leaving the cursor on the fifth and
            ' last row.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Zero and negative indexes both land on the first row.
            Me.Rewind()
        Else
            ' Every branch starts with Rewind, so the result never depends on where the cursor
            ' stood before the call.
            Me.Rewind()
            ' Index moves from the first row reach zero-based row Index, so Item(2) makes two
            ' moves and stands on the third row.
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If

    End Sub


#Region "Join Methods"

    ''' <summary>
    ''' Dim at class level is Private. The proxy stays Nothing until Joins is first read.
    ''' </summary>
    Dim _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Wraps one JoinParameter. JoinsProxy returns a new JoinClause on every lookup, so the cached
    ''' _J fields last only as long as that wrapper. The tear-off's key check is what keeps a column
    ''' from being added twice.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

#Region "JoinClause TearOff's"
            ''' <summary>
            ''' Holds the JoinParameter itself, not the JoinClause, so its lookups see the
            ''' conditions shared by every wrapper of that alias.
            ''' </summary>
            <System.Runtime.InteropServices.ComVisible(False)> _
            Public Class TearOffJoinParameter

                ''' <summary>
                ''' Receives the JoinParameter from JoinClause.TearOff, the only place a tear-off is
                ''' created.
                ''' </summary>
                Public Sub New(ByVal clause As JoinParameter)
                    Me._clause = clause
                End Sub


            Public ReadOnly Property Empresa_tvp() As JoinCondition
                Get
                    ' Starts as Nothing and is replaced by one of the two branches before it is
                    ' returned.
                    Dim where As JoinCondition = Nothing
                    ' Unlike the where tear-off, an existing condition for the column is returned
                    ' instead of a second one being added.
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_tvp) Then
                        ' Built with Equal and the table name TributoVincProc.
                        where = New JoinCondition(ColumnNames.Empresa_tvp, Parameters.Empresa_tvp, "", WhereParameter.Operand.Equal, False, Nothing, "TributoVincProc")
                        ' The table name is the literal TributoVincProc, the same text the
                        ' constructor puts in QuerySource. The tear-off holds no entity to read it
                        ' from.
                        Me._clause.AddJoinCondition(where)
                    Else
                        ' The existing condition is returned as it stands, so a second read sees
                        ' whatever was set on it after the first.
                        where = Me._clause.JoinConditions(ColumnNames.Empresa_tvp)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumTri_tvp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.NumTri_tvp) Then
                        where = New JoinCondition(ColumnNames.NumTri_tvp, Parameters.NumTri_tvp, "", WhereParameter.Operand.Equal, False, Nothing, "TributoVincProc")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.NumTri_tvp)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoTri_tvp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoTri_tvp) Then
                        where = New JoinCondition(ColumnNames.TipoTri_tvp, Parameters.TipoTri_tvp, "", WhereParameter.Operand.Equal, False, Nothing, "TributoVincProc")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.TipoTri_tvp)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc_tvp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.ObraProc_tvp) Then
                        where = New JoinCondition(ColumnNames.ObraProc_tvp, Parameters.ObraProc_tvp, "", WhereParameter.Operand.Equal, False, Nothing, "TributoVincProc")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.ObraProc_tvp)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_tvp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProc_tvp) Then
                        where = New JoinCondition(ColumnNames.NumProc_tvp, Parameters.NumProc_tvp, "", WhereParameter.Operand.Equal, False, Nothing, "TributoVincProc")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.NumProc_tvp)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcProc_tvp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParcProc_tvp) Then
                        where = New JoinCondition(ColumnNames.NumParcProc_tvp, Parameters.NumParcProc_tvp, "", WhereParameter.Operand.Equal, False, Nothing, "TributoVincProc")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.NumParcProc_tvp)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCimp_tvp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCimp_tvp) Then
                        where = New JoinCondition(ColumnNames.NumCimp_tvp, Parameters.NumCimp_tvp, "", WhereParameter.Operand.Equal, False, Nothing, "TributoVincProc")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.NumCimp_tvp)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPgto_tvp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPgto_tvp) Then
                        where = New JoinCondition(ColumnNames.CodPgto_tvp, Parameters.CodPgto_tvp, "", WhereParameter.Operand.Equal, False, Nothing, "TributoVincProc")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.CodPgto_tvp)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoImposto_tvp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoImposto_tvp) Then
                        where = New JoinCondition(ColumnNames.TipoImposto_tvp, Parameters.TipoImposto_tvp, "", WhereParameter.Operand.Equal, False, Nothing, "TributoVincProc")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.TipoImposto_tvp)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPgtoVariacao_tvp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPgtoVariacao_tvp) Then
                        where = New JoinCondition(ColumnNames.CodPgtoVariacao_tvp, Parameters.CodPgtoVariacao_tvp, "", WhereParameter.Operand.Equal, False, Nothing, "TributoVincProc")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.CodPgtoVariacao_tvp)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Periodicidade_tvp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Periodicidade_tvp) Then
                        where = New JoinCondition(ColumnNames.Periodicidade_tvp, Parameters.Periodicidade_tvp, "", WhereParameter.Operand.Equal, False, Nothing, "TributoVincProc")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.Periodicidade_tvp)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DebitoScpInc_tvp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.DebitoScpInc_tvp) Then
                        where = New JoinCondition(ColumnNames.DebitoScpInc_tvp, Parameters.DebitoScpInc_tvp, "", WhereParameter.Operand.Equal, False, Nothing, "TributoVincProc")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.DebitoScpInc_tvp)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property EnviarMIT_tvp() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.EnviarMIT_tvp) Then
                        where = New JoinCondition(ColumnNames.EnviarMIT_tvp, Parameters.EnviarMIT_tvp, "", WhereParameter.Operand.Equal, False, Nothing, "TributoVincProc")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.EnviarMIT_tvp)
                    End If

                    Return where
                End Get
            End Property

                ''' <summary>
                ''' Set once by the constructor and shared with every other tear-off built on the
                ''' same JoinParameter.
                ''' </summary>
                Private _clause as JoinParameter
            End Class
#End Region	

		''' <summary>
		''' Forwards to the wrapped JoinParameter, so the column is added on the object the list
		''' holds, not on this wrapper.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)

			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)

		End Sub
	
        Public Sub ClearResultColumn()

		    ' Also acts on the shared JoinParameter, so result columns added through any wrapper
		    ' of the alias are cleared.
		    _joinparameter.ClearResultColumnFromJoinedTable()

		End Sub

		
		''' <summary>
		''' Clears the conditions on the JoinParameter itself, so every wrapper for the same alias
		''' sees the change.
		''' </summary>
		Protected Sub ClearJoinConditions()

		    ' Only this wrapper's _J fields are cleared. Another JoinClause for the same alias
		    ' keeps its own fields and may still return a condition removed here.
		    _joinparameter.JoinConditions.Clear()
		    _Empresa_tvp_J = Nothing
		    _NumTri_tvp_J = Nothing
		    _TipoTri_tvp_J = Nothing
		    _ObraProc_tvp_J = Nothing
		    _NumProc_tvp_J = Nothing
		    _NumParcProc_tvp_J = Nothing
		    _NumCimp_tvp_J = Nothing
		    _CodPgto_tvp_J = Nothing
		    _TipoImposto_tvp_J = Nothing
		    _CodPgtoVariacao_tvp_J = Nothing
		    _Periodicidade_tvp_J = Nothing
		    _DebitoScpInc_tvp_J = Nothing
		    _EnviarMIT_tvp_J = Nothing

		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand as Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) as JoinCondition

			Dim key As String
			Dim joinCondition As JoinCondition
			If FromJoinClause Is Nothing Then
				key = ColumnParameter.Name.Replace("@","")
			Else
				' FromJoinClause._joinparameter is Private, but it can be read here because
				' FromJoinClause is of the same class.
				key =  "[" +   FromJoinClause._joinparameter.JoinedAlias  +  "].[" + ColumnParameter.Name.Replace("@","") + "]" 
			End If

			' When the key is already present, the existing condition comes back unchanged and the
			' Operand argument is not applied to it.
			If _joinparameter.JoinConditions.ContainsKey(key) Then
				joinCondition = _joinparameter.JoinConditions(key)
			Else
				' Unlike the tear-off conditions, this one carries no table name.
				joinCondition = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(joinCondition)
			End If

			Return joinCondition 

		End Function

	
		''' <summary>
		''' JoinsProxy.Item calls this with the list entry for an alias, creating a new wrapper on
		''' every lookup.
		''' </summary>
		Public sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub
	
		''' <summary>
		''' The shared join definition for one alias. Every method of this wrapper and its tear-off
		''' acts on it.
		''' </summary>
		Private _joinparameter As Talledex.UAU.DAL.JoinParameter = Nothing
	
		Private _tearOff As TearOffJoinParameter = Nothing
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off gets the JoinParameter, not Me, so it keeps no link to this
					' wrapper's _J cache.
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Cached per wrapper. A new wrapper from Joins(alias) starts with every slot Nothing and
		''' goes through the tear-off's key check again.
		''' </summary>
		Public ReadOnly Property Empresa_tvp() As JoinCondition 
			Get
				If _Empresa_tvp_J Is Nothing Then
					_Empresa_tvp_J = TearOff.Empresa_tvp
				End If
				Return _Empresa_tvp_J
			End Get
		End Property

		Public ReadOnly Property NumTri_tvp() As JoinCondition 
			Get
				If _NumTri_tvp_J Is Nothing Then
					_NumTri_tvp_J = TearOff.NumTri_tvp
				End If
				Return _NumTri_tvp_J
			End Get
		End Property

		Public ReadOnly Property TipoTri_tvp() As JoinCondition 
			Get
				If _TipoTri_tvp_J Is Nothing Then
					_TipoTri_tvp_J = TearOff.TipoTri_tvp
				End If
				Return _TipoTri_tvp_J
			End Get
		End Property

		Public ReadOnly Property ObraProc_tvp() As JoinCondition 
			Get
				If _ObraProc_tvp_J Is Nothing Then
					_ObraProc_tvp_J = TearOff.ObraProc_tvp
				End If
				Return _ObraProc_tvp_J
			End Get
		End Property

		Public ReadOnly Property NumProc_tvp() As JoinCondition 
			Get
				If _NumProc_tvp_J Is Nothing Then
					_NumProc_tvp_J = TearOff.NumProc_tvp
				End If
				Return _NumProc_tvp_J
			End Get
		End Property

		Public ReadOnly Property NumParcProc_tvp() As JoinCondition 
			Get
				If _NumParcProc_tvp_J Is Nothing Then
					_NumParcProc_tvp_J = TearOff.NumParcProc_tvp
				End If
				Return _NumParcProc_tvp_J
			End Get
		End Property

		Public ReadOnly Property NumCimp_tvp() As JoinCondition 
			Get
				If _NumCimp_tvp_J Is Nothing Then
					_NumCimp_tvp_J = TearOff.NumCimp_tvp
				End If
				Return _NumCimp_tvp_J
			End Get
		End Property

		Public ReadOnly Property CodPgto_tvp() As JoinCondition 
			Get
				If _CodPgto_tvp_J Is Nothing Then
					_CodPgto_tvp_J = TearOff.CodPgto_tvp
				End If
				Return _CodPgto_tvp_J
			End Get
		End Property

		Public ReadOnly Property TipoImposto_tvp() As JoinCondition 
			Get
				If _TipoImposto_tvp_J Is Nothing Then
					_TipoImposto_tvp_J = TearOff.TipoImposto_tvp
				End If
				Return _TipoImposto_tvp_J
			End Get
		End Property

		Public ReadOnly Property CodPgtoVariacao_tvp() As JoinCondition 
			Get
				If _CodPgtoVariacao_tvp_J Is Nothing Then
					_CodPgtoVariacao_tvp_J = TearOff.CodPgtoVariacao_tvp
				End If
				Return _CodPgtoVariacao_tvp_J
			End Get
		End Property

		Public ReadOnly Property Periodicidade_tvp() As JoinCondition 
			Get
				If _Periodicidade_tvp_J Is Nothing Then
					_Periodicidade_tvp_J = TearOff.Periodicidade_tvp
				End If
				Return _Periodicidade_tvp_J
			End Get
		End Property

		Public ReadOnly Property DebitoScpInc_tvp() As JoinCondition 
			Get
				If _DebitoScpInc_tvp_J Is Nothing Then
					_DebitoScpInc_tvp_J = TearOff.DebitoScpInc_tvp
				End If
				Return _DebitoScpInc_tvp_J
			End Get
		End Property

		Public ReadOnly Property EnviarMIT_tvp() As JoinCondition 
			Get
				If _EnviarMIT_tvp_J Is Nothing Then
					_EnviarMIT_tvp_J = TearOff.EnviarMIT_tvp
				End If
				Return _EnviarMIT_tvp_J
			End Get
		End Property

			''' <summary>
			''' Thirteen slots, cleared together by ClearJoinConditions.
			''' </summary>
			Private _Empresa_tvp_J As JoinCondition = Nothing
			Private _NumTri_tvp_J As JoinCondition = Nothing
			Private _TipoTri_tvp_J As JoinCondition = Nothing
			Private _ObraProc_tvp_J As JoinCondition = Nothing
			Private _NumProc_tvp_J As JoinCondition = Nothing
			Private _NumParcProc_tvp_J As JoinCondition = Nothing
			Private _NumCimp_tvp_J As JoinCondition = Nothing
			Private _CodPgto_tvp_J As JoinCondition = Nothing
			Private _TipoImposto_tvp_J As JoinCondition = Nothing
			Private _CodPgtoVariacao_tvp_J As JoinCondition = Nothing
			Private _Periodicidade_tvp_J As JoinCondition = Nothing
			Private _DebitoScpInc_tvp_J As JoinCondition = Nothing
			Private _EnviarMIT_tvp_J As JoinCondition = Nothing
	End Class

    ''' <summary>
    ''' Derives from the library's list of join parameters and adds a typed indexer over it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class JoinsProxy
		    Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' An unknown alias returns Nothing. A known one is wrapped afresh on every read.
		''' </summary>
		Default public ReadOnly Property Item(ByVal JoinedAlias As String) as JoinClause
			Get
				' Contains is checked first, so an unknown alias gives Nothing, and callers must
				' test for it before reading columns.
				If Contains(JoinedAlias) Then
					' MyBase.Item reaches the base list's own indexer, which this Default property
					' hides.
					return new JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is registered with the query once, on first access, and later reads return
            ' the same list.
            If _joins Is Nothing Then
                ' Created once and handed to the query with SetJoins, so the entity and its Query
                ' refer to the same list.
                _joins = new JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property


#End Region

    ''' <summary>
    ''' Runs before AddNew, Insert and Alter. An exception here stops the write before anything
    ''' reaches the base class.
    ''' </summary>
    Private Sub ValidaDados(ByVal objTributoVincProcInfo As TributoVincProcInfo)

    ' Throw without an argument rethrows the caught exception unchanged, so callers see the
    ' original error and its stack trace.
    Try
        ValidaDadosNotNull(objTributoVincProcInfo)
    Catch ex As Exception
        Throw
    End Try


    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_tvp As Short, ByVal NumParcProc_tvp As Short, ByVal NumProc_tvp As Integer, ByVal NumTri_tvp As Integer, ByVal ObraProc_tvp As String, ByVal TipoTri_tvp As Byte)


    End Sub

    ''' <summary>
    ''' Only ObraProc_tvp is checked, and only for Nothing, so an empty string passes. Names of
    ''' failing columns are collected with a trailing comma, as "ObraProc_tvp,", and passed to
    ''' ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objTributoVincProcInfo As TributoVincProcInfo)

    ' Starts empty. Each failing column appends its name and a comma.
    Dim s_Msg As String = ""
    Try
    
        ' Is Nothing is a reference test, so an empty string passes here, unlike the s_ setters,
        ' where empty text means NULL.
        If objTributoVincProcInfo.ObraProc_tvp Is Nothing Then
            s_Msg += "ObraProc_tvp,"
        End If
    
    ' With only one check, the text is either empty or exactly ObraProc_tvp, followed by a comma.
    If Not (s_Msg = "") Then
        Throw New ExceptionValoresInvalidos("", s_Msg)
    End If
    Catch ex As Exception
        Throw
    End Try

    End Sub

    ''' <summary>
    ''' Overloads, not Overrides. This is a separate entry point beside the parameterless AddNew
    ''' above.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objTributoVincProcInfo As TributoVincProcInfo)
    Try
        
        ' If validation fails it throws here, before any row is added or changed.
        ValidaDados (objTributoVincProcInfo)
        
        ' When rows are loaded, a row with the same key is looked up first. A new row is added
        ' only when none is found, so repeated calls with one key overwrite that row instead of
        ' adding a duplicate.
        If (Me.RowCount <> 0) Then
            ' Position and filter are not saved around this lookup as they are in Delete, so
            ' whatever FindByPrimaryKey leaves in place stays after the call.
            Me.FindByPrimaryKey(objTributoVincProcInfo)
            ' EOF after the lookup means no loaded row has this key.
            If (CType(Me.DefaultView, RecordsetClass).EOF) Then
                MyBase.AddNew()
            End If
        Else
            ' With nothing loaded there is nothing to match, so a row is always added.
            MyBase.AddNew()
        End If
        
        ' The key columns and EnviarMIT_tvp are copied without a null check. The other columns
        ' carry NULL across as NULL.
        Me.Empresa_tvp = objTributoVincProcInfo.Empresa_tvp 
        ' When a loaded row matched, these assignments rewrite its key columns with the values it
        ' already holds.
        Me.NumTri_tvp = objTributoVincProcInfo.NumTri_tvp 
        Me.TipoTri_tvp = objTributoVincProcInfo.TipoTri_tvp 
        Me.ObraProc_tvp = objTributoVincProcInfo.ObraProc_tvp 
        Me.NumProc_tvp = objTributoVincProcInfo.NumProc_tvp 
        Me.NumParcProc_tvp = objTributoVincProcInfo.NumParcProc_tvp 
        ' The null test is made on the info, and the NULL is written to this entity's current row
        ' under the same column name.
        If objTributoVincProcInfo.IsColumnNull(objTributoVincProcInfo.ColumnNames().NumCimp_tvp) Then
            SetColumnNull(objTributoVincProcInfo.ColumnNames().NumCimp_tvp) 
        Else
            Me.NumCimp_tvp = objTributoVincProcInfo.NumCimp_tvp 
        End If
        
        If objTributoVincProcInfo.IsColumnNull(objTributoVincProcInfo.ColumnNames().CodPgto_tvp) Then
            SetColumnNull(objTributoVincProcInfo.ColumnNames().CodPgto_tvp) 
        Else
            Me.CodPgto_tvp = objTributoVincProcInfo.CodPgto_tvp 
        End If
        
        If objTributoVincProcInfo.IsColumnNull(objTributoVincProcInfo.ColumnNames().TipoImposto_tvp) Then
            SetColumnNull(objTributoVincProcInfo.ColumnNames().TipoImposto_tvp) 
        Else
            Me.TipoImposto_tvp = objTributoVincProcInfo.TipoImposto_tvp 
        End If
        
        If objTributoVincProcInfo.IsColumnNull(objTributoVincProcInfo.ColumnNames().CodPgtoVariacao_tvp) Then
            SetColumnNull(objTributoVincProcInfo.ColumnNames().CodPgtoVariacao_tvp) 
        Else
            Me.CodPgtoVariacao_tvp = objTributoVincProcInfo.CodPgtoVariacao_tvp 
        End If
        
        If objTributoVincProcInfo.IsColumnNull(objTributoVincProcInfo.ColumnNames().Periodicidade_tvp) Then
            SetColumnNull(objTributoVincProcInfo.ColumnNames().Periodicidade_tvp) 
        Else
            Me.Periodicidade_tvp = objTributoVincProcInfo.Periodicidade_tvp 
        End If
        
        If objTributoVincProcInfo.IsColumnNull(objTributoVincProcInfo.ColumnNames().DebitoScpInc_tvp) Then
            SetColumnNull(objTributoVincProcInfo.ColumnNames().DebitoScpInc_tvp) 
        Else
            Me.DebitoScpInc_tvp = objTributoVincProcInfo.DebitoScpInc_tvp 
        End If
        
        ' A Boolean has no NULL state in the info's typed property, so the value is copied as is.
        Me.EnviarMIT_tvp = objTributoVincProcInfo.EnviarMIT_tvp 
    Catch ex As Exception
        Throw
    End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so an ObraProc_tvp of Nothing throws before MyBase.Insert.
    ''' </summary>
    Public Sub Insert(ByVal objTributoVincProcInfo As TributoVincProcInfo)
    Try

        ValidaDados(objTributoVincProcInfo)
        ' Unlike AddNew, nothing here touches the loaded recordset. The info goes straight to the
        ' base class.
        MyBase.Insert (objTributoVincProcInfo)
    Catch ex As Exception
        Throw
    End Try

    End Sub

    ''' <summary>
    ''' Validation runs first, so an ObraProc_tvp of Nothing throws before MyBase.Alter.
    ''' </summary>
    Public Sub Alter(ByVal objTributoVincProcInfo As TributoVincProcInfo)
    Try

        
        ValidaDados(objTributoVincProcInfo)
        ' As with Insert, the loaded recordset is not touched here. Only the base class receives
        ' the info.
        MyBase.Alter (objTributoVincProcInfo)
    Catch ex As Exception
        Throw
    End Try

    End Sub

    ''' <summary>
    ''' Builds an info holding only the six key columns and passes it to the other overload. Every
    ''' other column keeps the default of a new info.
    ''' </summary>
    Public Sub Delete (ByVal Empresa_tvp As Short, ByVal NumParcProc_tvp As Short, ByVal NumProc_tvp As Integer, ByVal NumTri_tvp As Integer, ByVal ObraProc_tvp As String, ByVal TipoTri_tvp As Byte)
    Try

        ValidaDELETE(Empresa_tvp, NumParcProc_tvp, NumProc_tvp, NumTri_tvp, ObraProc_tvp, TipoTri_tvp)

        ' A new info, so every non-key column keeps its default.
        Dim objTributoVincProcInfo As TributoVincProcInfo = New TributoVincProcInfo
        
        
        objTributoVincProcInfo.Empresa_tvp = Empresa_tvp
        objTributoVincProcInfo.NumParcProc_tvp = NumParcProc_tvp
        objTributoVincProcInfo.NumProc_tvp = NumProc_tvp
        objTributoVincProcInfo.NumTri_tvp = NumTri_tvp
        objTributoVincProcInfo.ObraProc_tvp = ObraProc_tvp
        objTributoVincProcInfo.TipoTri_tvp = TipoTri_tvp
        ' Me.Delete with a TributoVincProcInfo resolves to the overload below, which does the
        ' delete and the local cleanup.
        Me.Delete(objTributoVincProcInfo)
    Catch ex As Exception
        Throw
    End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the same row from the loaded recordset so the
    ''' two stay in step.
    ''' </summary>
    Public Sub Delete(ByVal objTributoVincProcInfo As TributoVincProcInfo)
        Dim dbObj As TributoVincProc = new TributoVincProc
    Try

        ValidaDELETE(objTributoVincProcInfo.Empresa_tvp, objTributoVincProcInfo.NumParcProc_tvp, objTributoVincProcInfo.NumProc_tvp, objTributoVincProcInfo.NumTri_tvp, objTributoVincProcInfo.ObraProc_tvp, objTributoVincProcInfo.TipoTri_tvp)
        ' The base delete runs first. If it throws, the loaded recordset is left untouched.
        MyBase.Delete (objTributoVincProcInfo)
        ' With no rows loaded there is nothing to remove locally, so the position is neither saved
        ' nor restored.
        If (Me.RowCount <> 0) Then
            ' FindByPrimaryKey moves the cursor and applies a lookup, so position and filter are
            ' saved here and restored once the local row is gone.
            Me.ArmazenarPosicaoEFiltro()

            ' Only the six key columns are copied, which is all the lookup needs.
            Dim tempInfo As TributoVincProcInfo = New TributoVincProcInfo
        
        
            tempInfo.Empresa_tvp = objTributoVincProcInfo.Empresa_tvp 
            tempInfo.NumParcProc_tvp = objTributoVincProcInfo.NumParcProc_tvp 
            tempInfo.NumProc_tvp = objTributoVincProcInfo.NumProc_tvp 
            tempInfo.NumTri_tvp = objTributoVincProcInfo.NumTri_tvp 
            tempInfo.ObraProc_tvp = objTributoVincProcInfo.ObraProc_tvp 
            tempInfo.TipoTri_tvp = objTributoVincProcInfo.TipoTri_tvp 
            ' The lookup uses only the key columns set on tempInfo.
            Me.FindByPrimaryKey(tempInfo)
            ' If the row is not among the loaded ones, nothing is removed locally.
            If (CType(Me.DefaultView, RecordsetClass).EOF = False) Then
                ' adAffectCurrent limits the ADO Delete to the row the lookup stands on.
                CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                ' Changes are accepted for the current row only, so other pending changes in the
                ' recordset stay as they were.
                Me.AcceptChanges(AffectEnum.adAffectCurrent)
            End If
            ' Runs whether or not a matching row was found, so the caller's position and filter
            ' come back in both cases.
            Me.RestaurarPosicaoFiltro()
        End If
    Catch ex As Exception
        Throw
    End Try

    End Sub


	''' <summary>
	''' Copies the current row into a new info. If EOF or BOF is true the recordset has no current
	''' row, and an info with only its defaults is returned, which looks the same as a row holding
	''' those defaults.
	''' </summary>
	Public Function GetInfoData() As TributoVincProcInfo
		' Starts with the defaults of a new info. Columns are filled only when there is a current
		' row.
		Dim objInfo As TributoVincProcInfo = New TributoVincProcInfo

		' EOF after the last row and BOF before the first both mean there is no current row.
		If Not ((CType(Me.DefaultView, RecordsetClass).EOF = True) OrElse (CType(Me.DefaultView, RecordsetClass).BOF = True)) Then
            
                ' The six key columns are copied without a null check.
                objInfo.Empresa_tvp = Me.Empresa_tvp 
                objInfo.NumTri_tvp = Me.NumTri_tvp 
                objInfo.TipoTri_tvp = Me.TipoTri_tvp 
                objInfo.ObraProc_tvp = Me.ObraProc_tvp 
                objInfo.NumProc_tvp = Me.NumProc_tvp 
                objInfo.NumParcProc_tvp = Me.NumParcProc_tvp 
                ' A NULL column leaves the matching info field unset instead of copying a value.
                If Not Me.IsColumnNull(ColumnNames.NumCimp_tvp) Then
                    objInfo.NumCimp_tvp = Me.NumCimp_tvp 
                End If

                If Not Me.IsColumnNull(ColumnNames.CodPgto_tvp) Then
                    objInfo.CodPgto_tvp = Me.CodPgto_tvp 
                End If

                If Not Me.IsColumnNull(ColumnNames.TipoImposto_tvp) Then
                    objInfo.TipoImposto_tvp = Me.TipoImposto_tvp 
                End If

                If Not Me.IsColumnNull(ColumnNames.CodPgtoVariacao_tvp) Then
                    objInfo.CodPgtoVariacao_tvp = Me.CodPgtoVariacao_tvp 
                End If

                If Not Me.IsColumnNull(ColumnNames.Periodicidade_tvp) Then
                    objInfo.Periodicidade_tvp = Me.Periodicidade_tvp 
                End If

                If Not Me.IsColumnNull(ColumnNames.DebitoScpInc_tvp) Then
                    objInfo.DebitoScpInc_tvp = Me.DebitoScpInc_tvp 
                End If

                ' EnviarMIT_tvp is copied without a null check, as in AddNew.
                objInfo.EnviarMIT_tvp = Me.EnviarMIT_tvp 
		End If
		Return objInfo
	End Function

End Class
