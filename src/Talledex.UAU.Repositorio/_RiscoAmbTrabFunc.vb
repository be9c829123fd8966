' Maps the RiscoAmbTrabFunc table onto an entity built on SqlClientEntity: typed and string-typed
' properties read and write columns of the current row, and nested clause classes let a caller add
' where conditions, aggregate parameters and join conditions to the entity's Query before a load.
' Writes go through AddNew, Insert, Alter and Delete, and each runs a validation method before any
' data is changed. The overridden Get*Command methods build the ADODB insert, update and delete
' commands the base class asks for, using one parameter per column from Parameters in the order
' CreateParameters fixes. The four-column key from GetPrimaryKeyFields drives LoadByPrimaryKey,
' the delete command and the FindByPrimaryKey lookups that AddNew and Delete run against loaded
' rows. Column names live in ColumnNames, in the COM-visible RiscoAmbTrabFuncColumnNames and in
' the "@"-prefixed parameter names, and all three must agree.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Encapsulates the 'RiscoAmbTrabFunc' table
''' </summary>
Public MustInherit Class _RiscoAmbTrabFunc
	Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource is the table name written into the SQL this class builds.
    ''' </summary>
    Public Sub New()
        ' Set in the constructor so that every SQL builder below and every AddWhereParemeter call
        ' reads the table name from this one place. Renaming the table needs this string changed,
        ' plus the literal "RiscoAmbTrabFunc" passed to each JoinCondition in
        ' TearOffJoinParameter.
        Me.QuerySource = "RiscoAmbTrabFunc"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Holds the entity it was built for and turns property reads into conditions on that entity's
    ''' Query. The Where property creates one instance per entity, so the cached parameters below
    ''' live as long as the entity. ComVisible(False) keeps the class out of the COM type library.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' _entity is the clause's only state besides the caches. The tear-off reaches entity.Query
        ''' and entity.QuerySource through it each time a condition is created.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Every access to a TearOff property adds a new condition to the query. The properties
        ''' below add one only on first access. Use TearOff to put two conditions on the same
        ''' column, such as both ends of a range.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' Built once on first read and reused. The tear-off keeps no cache of its own, so
                ' one shared instance behaves the same as a new one per read.
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffWhereParameter(Me)
                End If
                Return Me._tearOff
            End Get
        End Property

		''' <summary>
		''' Cached: repeated access returns the same parameter and adds nothing more to the query
		''' until WhereClauseReset runs.
		''' </summary>
		Public ReadOnly Property Num_RiscAmb() As WhereParameter
			Get
				' Nothing here means this property has not produced a condition since creation or
				' since the last WhereClauseReset. Example: reading Where.Num_RiscAmb three times
				' adds one condition to the query, while reading Where.TearOff.Num_RiscAmb three
				' times adds three.
				If Me._Num_RiscAmb_W Is Nothing Then
					Me._Num_RiscAmb_W = Me.TearOff.Num_RiscAmb
				End If
				Return Me._Num_RiscAmb_W
			End Get
		End Property

		''' <summary>
		''' Same caching as Num_RiscAmb. The properties that follow differ only in the TearOff
		''' property they call and the field that holds the result, so a new column needs a property
		''' here, a cache field, a line in WhereClauseReset and a tear-off property.
		''' </summary>
		Public ReadOnly Property NumCapRH_RiscAmb() As WhereParameter
			Get
				If Me._NumCapRH_RiscAmb_W Is Nothing Then
					Me._NumCapRH_RiscAmb_W = Me.TearOff.NumCapRH_RiscAmb
				End If
				Return Me._NumCapRH_RiscAmb_W
			End Get
		End Property

		Public ReadOnly Property NumExpRFun_RiscAmb() As WhereParameter
			Get
				If Me._NumExpRFun_RiscAmb_W Is Nothing Then
					Me._NumExpRFun_RiscAmb_W = Me.TearOff.NumExpRFun_RiscAmb
				End If
				Return Me._NumExpRFun_RiscAmb_W
			End Get
		End Property

		Public ReadOnly Property NumAmbTrF_RiscAmb() As WhereParameter
			Get
				If Me._NumAmbTrF_RiscAmb_W Is Nothing Then
					Me._NumAmbTrF_RiscAmb_W = Me.TearOff.NumAmbTrF_RiscAmb
				End If
				Return Me._NumAmbTrF_RiscAmb_W
			End Get
		End Property

		Public ReadOnly Property CodTes_RiscAmb() As WhereParameter
			Get
				If Me._CodTes_RiscAmb_W Is Nothing Then
					Me._CodTes_RiscAmb_W = Me.TearOff.CodTes_RiscAmb
				End If
				Return Me._CodTes_RiscAmb_W
			End Get
		End Property

		Public ReadOnly Property TipoTabela_RiscAmb() As WhereParameter
			Get
				If Me._TipoTabela_RiscAmb_W Is Nothing Then
					Me._TipoTabela_RiscAmb_W = Me.TearOff.TipoTabela_RiscAmb
				End If
				Return Me._TipoTabela_RiscAmb_W
			End Get
		End Property

		Public ReadOnly Property IntConc_RiscAmb() As WhereParameter
			Get
				If Me._IntConc_RiscAmb_W Is Nothing Then
					Me._IntConc_RiscAmb_W = Me.TearOff.IntConc_RiscAmb
				End If
				Return Me._IntConc_RiscAmb_W
			End Get
		End Property

		Public ReadOnly Property TecMedicao_RiscAmb() As WhereParameter
			Get
				If Me._TecMedicao_RiscAmb_W Is Nothing Then
					Me._TecMedicao_RiscAmb_W = Me.TearOff.TecMedicao_RiscAmb
				End If
				Return Me._TecMedicao_RiscAmb_W
			End Get
		End Property

		Public ReadOnly Property UtilizEPC_RiscAmb() As WhereParameter
			Get
				If Me._UtilizEPC_RiscAmb_W Is Nothing Then
					Me._UtilizEPC_RiscAmb_W = Me.TearOff.UtilizEPC_RiscAmb
				End If
				Return Me._UtilizEPC_RiscAmb_W
			End Get
		End Property

		Public ReadOnly Property UtilizEPI_RiscAmb() As WhereParameter
			Get
				If Me._UtilizEPI_RiscAmb_W Is Nothing Then
					Me._UtilizEPI_RiscAmb_W = Me.TearOff.UtilizEPI_RiscAmb
				End If
				Return Me._UtilizEPI_RiscAmb_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_RiscAmb() As WhereParameter
			Get
				If Me._DataAlt_RiscAmb_W Is Nothing Then
					Me._DataAlt_RiscAmb_W = Me.TearOff.DataAlt_RiscAmb
				End If
				Return Me._DataAlt_RiscAmb_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_RiscAmb() As WhereParameter
			Get
				If Me._UsrAlt_RiscAmb_W Is Nothing Then
					Me._UsrAlt_RiscAmb_W = Me.TearOff.UsrAlt_RiscAmb
				End If
				Return Me._UsrAlt_RiscAmb_W
			End Get
		End Property

		Public ReadOnly Property DataAltExp_RiscAmb() As WhereParameter
			Get
				If Me._DataAltExp_RiscAmb_W Is Nothing Then
					Me._DataAltExp_RiscAmb_W = Me.TearOff.DataAltExp_RiscAmb
				End If
				Return Me._DataAltExp_RiscAmb_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column, all starting as Nothing. They are written only by the getters
		''' above and cleared only by WhereClauseReset.
		''' </summary>
		Private _Num_RiscAmb_W As WhereParameter = Nothing
		Private _NumCapRH_RiscAmb_W As WhereParameter = Nothing
		Private _NumExpRFun_RiscAmb_W As WhereParameter = Nothing
		Private _NumAmbTrF_RiscAmb_W As WhereParameter = Nothing
		Private _CodTes_RiscAmb_W As WhereParameter = Nothing
		Private _TipoTabela_RiscAmb_W As WhereParameter = Nothing
		Private _IntConc_RiscAmb_W As WhereParameter = Nothing
		Private _TecMedicao_RiscAmb_W As WhereParameter = Nothing
		Private _UtilizEPC_RiscAmb_W As WhereParameter = Nothing
		Private _UtilizEPI_RiscAmb_W As WhereParameter = Nothing
		Private _DataAlt_RiscAmb_W As WhereParameter = Nothing
		Private _UsrAlt_RiscAmb_W As WhereParameter = Nothing
		Private _DataAltExp_RiscAmb_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and flushes the query's where parameters in one step.
        ''' Clearing only one side would leave properties returning conditions no longer in the
        ''' query, or conditions in the query that no property returns.
        ''' </summary>
        Public Sub WhereClauseReset()
			_Num_RiscAmb_W = Nothing
			_NumCapRH_RiscAmb_W = Nothing
			_NumExpRFun_RiscAmb_W = Nothing
			_NumAmbTrF_RiscAmb_W = Nothing
			_CodTes_RiscAmb_W = Nothing
			_TipoTabela_RiscAmb_W = Nothing
			_IntConc_RiscAmb_W = Nothing
			_TecMedicao_RiscAmb_W = Nothing
			_UtilizEPC_RiscAmb_W = Nothing
			_UtilizEPI_RiscAmb_W = Nothing
			_DataAlt_RiscAmb_W = Nothing
			_UsrAlt_RiscAmb_W = Nothing
			_DataAltExp_RiscAmb_W = Nothing
            ' By the time the flush runs, every cache above is empty, so the next property read
            ' creates and registers a fresh condition instead of returning an old one.
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' Private to WhereClause but read by the nested TearOffWhereParameter through
        ''' _clause._entity, which Visual Basic allows for a nested type.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Each property here creates and registers a new WhereParameter on every read, with no
		''' caching. WhereClause's properties wrap these to get the add-once behaviour. Instances
		''' come only from WhereClause.TearOff, which passes itself in as the clause.
		''' </summary>
		<ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

			Public ReadOnly Property Num_RiscAmb() As WhereParameter
				Get
					' Every condition created here starts as an equality test against the column's
					' parameter.
					Dim param As WhereParameter = New WhereParameter(ColumnNames.Num_RiscAmb, Parameters.Num_RiscAmb, WhereParameter.Operand.Equal)
					' Registration happens during the property read itself, so reading a tear-off
					' property and discarding the result still leaves a condition in the query.
					' The table name handed over is the entity's QuerySource.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumCapRH_RiscAmb() As WhereParameter
				Get
					' Same shape as Num_RiscAmb. The ColumnNames constant and the Parameters
					' property passed together must name the same column, since nothing here
					' checks that they match.
					Dim param As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_RiscAmb, Parameters.NumCapRH_RiscAmb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumExpRFun_RiscAmb() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.NumExpRFun_RiscAmb, Parameters.NumExpRFun_RiscAmb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumAmbTrF_RiscAmb() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.NumAmbTrF_RiscAmb, Parameters.NumAmbTrF_RiscAmb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property CodTes_RiscAmb() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.CodTes_RiscAmb, Parameters.CodTes_RiscAmb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property TipoTabela_RiscAmb() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.TipoTabela_RiscAmb, Parameters.TipoTabela_RiscAmb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property IntConc_RiscAmb() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.IntConc_RiscAmb, Parameters.IntConc_RiscAmb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property TecMedicao_RiscAmb() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.TecMedicao_RiscAmb, Parameters.TecMedicao_RiscAmb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property UtilizEPC_RiscAmb() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.UtilizEPC_RiscAmb, Parameters.UtilizEPC_RiscAmb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property UtilizEPI_RiscAmb() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.UtilizEPI_RiscAmb, Parameters.UtilizEPI_RiscAmb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DataAlt_RiscAmb() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.DataAlt_RiscAmb, Parameters.DataAlt_RiscAmb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property UsrAlt_RiscAmb() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_RiscAmb, Parameters.UsrAlt_RiscAmb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DataAltExp_RiscAmb() As WhereParameter
				Get
					Dim param As WhereParameter = New WhereParameter(ColumnNames.DataAltExp_RiscAmb, Parameters.DataAltExp_RiscAmb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
					Return param
				End Get
			End Property

			''' <summary>
			''' Set once in the constructor. It gives the tear-off access to the owning clause's
			''' entity and nothing else.
			''' </summary>
			Private _clause As WhereClause
		End Class

    End Class

    ''' <summary>
    ''' Created on first access and kept for the life of the entity, so conditions set through Where
    ''' accumulate until reset.
    ''' </summary>
    Public ReadOnly Property [Where]() As WhereClause
        Get
            ' Built on first read with Me, so the clause writes into this entity's Query. The
            ' field is never assigned again, so WhereClauseReset, not a new clause, is the way to
            ' drop conditions.
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property

    ''' <summary>
    ''' Assigned only by the Where getter above.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters: property reads add AggregateParameter objects
    ''' to the entity's Query, cached per column until AggregateClauseReset. Like WhereClause it
    ''' holds only the entity, a lazily built tear-off and the cache fields.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Same rules as WhereClause.TearOff: every TearOff access adds another aggregate
        ''' parameter, while the properties below add one only on first access.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffAggregateParameter(Me)
                End If
                Return Me._tearOff
            End Get
        End Property

		''' <summary>
		''' Example: reading Aggregate.Num_RiscAmb twice adds one aggregate parameter and returns it
		''' both times, while reading Aggregate.TearOff.Num_RiscAmb twice adds two.
		''' </summary>
		Public ReadOnly Property Num_RiscAmb() As AggregateParameter
			Get
				If Me._Num_RiscAmb_W Is Nothing Then
					Me._Num_RiscAmb_W = Me.TearOff.Num_RiscAmb
				End If
				Return Me._Num_RiscAmb_W
			End Get
		End Property

		Public ReadOnly Property NumCapRH_RiscAmb() As AggregateParameter
			Get
				If Me._NumCapRH_RiscAmb_W Is Nothing Then
					Me._NumCapRH_RiscAmb_W = Me.TearOff.NumCapRH_RiscAmb
				End If
				Return Me._NumCapRH_RiscAmb_W
			End Get
		End Property

		Public ReadOnly Property NumExpRFun_RiscAmb() As AggregateParameter
			Get
				If Me._NumExpRFun_RiscAmb_W Is Nothing Then
					Me._NumExpRFun_RiscAmb_W = Me.TearOff.NumExpRFun_RiscAmb
				End If
				Return Me._NumExpRFun_RiscAmb_W
			End Get
		End Property

		Public ReadOnly Property NumAmbTrF_RiscAmb() As AggregateParameter
			Get
				If Me._NumAmbTrF_RiscAmb_W Is Nothing Then
					Me._NumAmbTrF_RiscAmb_W = Me.TearOff.NumAmbTrF_RiscAmb
				End If
				Return Me._NumAmbTrF_RiscAmb_W
			End Get
		End Property

		Public ReadOnly Property CodTes_RiscAmb() As AggregateParameter
			Get
				If Me._CodTes_RiscAmb_W Is Nothing Then
					Me._CodTes_RiscAmb_W = Me.TearOff.CodTes_RiscAmb
				End If
				Return Me._CodTes_RiscAmb_W
			End Get
		End Property

		Public ReadOnly Property TipoTabela_RiscAmb() As AggregateParameter
			Get
				If Me._TipoTabela_RiscAmb_W Is Nothing Then
					Me._TipoTabela_RiscAmb_W = Me.TearOff.TipoTabela_RiscAmb
				End If
				Return Me._TipoTabela_RiscAmb_W
			End Get
		End Property

		Public ReadOnly Property IntConc_RiscAmb() As AggregateParameter
			Get
				If Me._IntConc_RiscAmb_W Is Nothing Then
					Me._IntConc_RiscAmb_W = Me.TearOff.IntConc_RiscAmb
				End If
				Return Me._IntConc_RiscAmb_W
			End Get
		End Property

		Public ReadOnly Property TecMedicao_RiscAmb() As AggregateParameter
			Get
				If Me._TecMedicao_RiscAmb_W Is Nothing Then
					Me._TecMedicao_RiscAmb_W = Me.TearOff.TecMedicao_RiscAmb
				End If
				Return Me._TecMedicao_RiscAmb_W
			End Get
		End Property

		Public ReadOnly Property UtilizEPC_RiscAmb() As AggregateParameter
			Get
				If Me._UtilizEPC_RiscAmb_W Is Nothing Then
					Me._UtilizEPC_RiscAmb_W = Me.TearOff.UtilizEPC_RiscAmb
				End If
				Return Me._UtilizEPC_RiscAmb_W
			End Get
		End Property

		Public ReadOnly Property UtilizEPI_RiscAmb() As AggregateParameter
			Get
				If Me._UtilizEPI_RiscAmb_W Is Nothing Then
					Me._UtilizEPI_RiscAmb_W = Me.TearOff.UtilizEPI_RiscAmb
				End If
				Return Me._UtilizEPI_RiscAmb_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_RiscAmb() As AggregateParameter
			Get
				If Me._DataAlt_RiscAmb_W Is Nothing Then
					Me._DataAlt_RiscAmb_W = Me.TearOff.DataAlt_RiscAmb
				End If
				Return Me._DataAlt_RiscAmb_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_RiscAmb() As AggregateParameter
			Get
				If Me._UsrAlt_RiscAmb_W Is Nothing Then
					Me._UsrAlt_RiscAmb_W = Me.TearOff.UsrAlt_RiscAmb
				End If
				Return Me._UsrAlt_RiscAmb_W
			End Get
		End Property

		Public ReadOnly Property DataAltExp_RiscAmb() As AggregateParameter
			Get
				If Me._DataAltExp_RiscAmb_W Is Nothing Then
					Me._DataAltExp_RiscAmb_W = Me.TearOff.DataAltExp_RiscAmb
				End If
				Return Me._DataAltExp_RiscAmb_W
			End Get
		End Property

		''' <summary>
		''' The slots reuse the _W suffix from WhereClause but hold AggregateParameter objects. Only
		''' the getters above set them, and only AggregateClauseReset clears them.
		''' </summary>
		Private _Num_RiscAmb_W As AggregateParameter = Nothing
		Private _NumCapRH_RiscAmb_W As AggregateParameter = Nothing
		Private _NumExpRFun_RiscAmb_W As AggregateParameter = Nothing
		Private _NumAmbTrF_RiscAmb_W As AggregateParameter = Nothing
		Private _CodTes_RiscAmb_W As AggregateParameter = Nothing
		Private _TipoTabela_RiscAmb_W As AggregateParameter = Nothing
		Private _IntConc_RiscAmb_W As AggregateParameter = Nothing
		Private _TecMedicao_RiscAmb_W As AggregateParameter = Nothing
		Private _UtilizEPC_RiscAmb_W As AggregateParameter = Nothing
		Private _UtilizEPI_RiscAmb_W As AggregateParameter = Nothing
		Private _DataAlt_RiscAmb_W As AggregateParameter = Nothing
		Private _UsrAlt_RiscAmb_W As AggregateParameter = Nothing
		Private _DataAltExp_RiscAmb_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and the query's aggregate list together, for the same
        ''' reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()
			_Num_RiscAmb_W = Nothing
			_NumCapRH_RiscAmb_W = Nothing
			_NumExpRFun_RiscAmb_W = Nothing
			_NumAmbTrF_RiscAmb_W = Nothing
			_CodTes_RiscAmb_W = Nothing
			_TipoTabela_RiscAmb_W = Nothing
			_IntConc_RiscAmb_W = Nothing
			_TecMedicao_RiscAmb_W = Nothing
			_UtilizEPC_RiscAmb_W = Nothing
			_UtilizEPI_RiscAmb_W = Nothing
			_DataAlt_RiscAmb_W = Nothing
			_UsrAlt_RiscAmb_W = Nothing
			_DataAltExp_RiscAmb_W = Nothing
            ' The caches are already cleared when the aggregate list is flushed, so the next
            ' property read registers a new parameter.
            Me._entity.Query.FlushAggregateParameters()
        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' Each property builds an AggregateParameter from the column name and the column's
		''' parameter, with no operand and no table name, and adds it to the query on every read.
		''' </summary>
		<ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

			Public ReadOnly Property Num_RiscAmb() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Num_RiscAmb, Parameters.Num_RiscAmb)
					' Unlike the where tear-off, the call passes only the parameter, without
					' QuerySource.
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumCapRH_RiscAmb() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_RiscAmb, Parameters.NumCapRH_RiscAmb)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumExpRFun_RiscAmb() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumExpRFun_RiscAmb, Parameters.NumExpRFun_RiscAmb)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property NumAmbTrF_RiscAmb() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumAmbTrF_RiscAmb, Parameters.NumAmbTrF_RiscAmb)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property CodTes_RiscAmb() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.CodTes_RiscAmb, Parameters.CodTes_RiscAmb)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property TipoTabela_RiscAmb() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.TipoTabela_RiscAmb, Parameters.TipoTabela_RiscAmb)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property IntConc_RiscAmb() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.IntConc_RiscAmb, Parameters.IntConc_RiscAmb)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property TecMedicao_RiscAmb() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.TecMedicao_RiscAmb, Parameters.TecMedicao_RiscAmb)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property UtilizEPC_RiscAmb() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.UtilizEPC_RiscAmb, Parameters.UtilizEPC_RiscAmb)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property UtilizEPI_RiscAmb() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.UtilizEPI_RiscAmb, Parameters.UtilizEPI_RiscAmb)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DataAlt_RiscAmb() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_RiscAmb, Parameters.DataAlt_RiscAmb)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property UsrAlt_RiscAmb() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_RiscAmb, Parameters.UsrAlt_RiscAmb)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property DataAltExp_RiscAmb() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DataAltExp_RiscAmb, Parameters.DataAltExp_RiscAmb)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Private _clause As AggregateClause
		End Class

    End Class

    ''' <summary>
    ''' Built on first read and kept for the entity's life, like Where. The two clauses are separate
    ''' objects, so AggregateClauseReset leaves where conditions in place, and WhereClauseReset
    ''' leaves aggregates.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region


    ''' <summary>
    ''' Builds a parameterised INSERT covering every column CreateParameters appends. The command
    ''' carries the parameter objects, but this method sets no values on them.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New CommandClass()
        Dim sbNames As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim sbParams As System.Text.StringBuilder = New System.Text.StringBuilder
        ' adCmdText tells ADO that CommandText holds a SQL statement, not a table or stored
        ' procedure name.
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Parameters are appended before the loop, which reads them back from cmd.Parameters, so
        ' the column list follows the Append order in CreateParameters.
        CreateParameters(cmd)

        For Each parameter As Parameter In cmd.Parameters
            sbNames.Append("[")
            ' "@Num_RiscAmb" becomes "[Num_RiscAmb]", so each parameter name must equal its column
            ' name once the "@" is removed.
            sbNames.Append(parameter.Name.Replace("@", ""))
            sbNames.Append("],")

            ' One positional "?" per parameter. ADO binds these markers by position, so the
            ' placeholder count must match the parameter count exactly.
            sbParams.Append("?,")
        Next

        ' Column names and placeholders come from the same loop, so the n-th "?" binds to the n-th
        ' appended parameter. With the 13 parameters from CreateParameters the text is "INSERT
        ' INTO [RiscoAmbTrabFunc] ([Num_RiscAmb],...,[DataAltExp_RiscAmb]) VALUES (?,...,?)".
        ' ToString(0, Length - 1) drops the trailing comma, which requires at least one parameter.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, sbNames.ToString(0, sbNames.Length - 1), sbParams.ToString(0, sbParams.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Appends all 13 parameters, the key columns included, and leaves the statement text to the
    ''' inherited GetSQLUpdate, which receives the collection in CreateParameters order.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Builds the delete from the key alone: four parameters, then the declaration text built from
    ''' them, then the DELETE statement appended after it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sqlBuilder As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Only the key parameters are appended. CriaDeclaracaoParametros declares them ahead of
        ' the DELETE text, and GetWherePrimaryKey supplies the condition on them.
        cmd.Parameters.Append(Parameters.Num_RiscAmb)
        ' These four are appended in CreateParameters order, Num_RiscAmb first.
        ' GetPrimaryKeyFields lists the same columns with NumAmbTrF_RiscAmb first and Num_RiscAmb
        ' last.
        cmd.Parameters.Append(Parameters.NumCapRH_RiscAmb)
        cmd.Parameters.Append(Parameters.NumExpRFun_RiscAmb)
        cmd.Parameters.Append(Parameters.NumAmbTrF_RiscAmb)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' += keeps the declaration text in front. A plain assignment here would discard the
        ' declarations CriaDeclaracaoParametros produced.
        cmd.CommandText += "DELETE FROM [" + QuerySource + "] WHERE " + Me.GetWherePrimaryKey
        Return cmd
    End Function

    ''' <summary>
    ''' This order fixes the column order of the INSERT and the parameter order handed to
    ''' GetSQLUpdate. A new column must be added here as well as in Parameters, ColumnNames and the
    ''' typed properties.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        ' Each column's parameter is read from Parameters and appended exactly once, 13 appends in
        ' all, and the INSERT example in GetInsertCommand relies on that count.
        cmd.Parameters.Append(Parameters.Num_RiscAmb)
        cmd.Parameters.Append(Parameters.NumCapRH_RiscAmb)
        cmd.Parameters.Append(Parameters.NumExpRFun_RiscAmb)
        cmd.Parameters.Append(Parameters.NumAmbTrF_RiscAmb)
        cmd.Parameters.Append(Parameters.CodTes_RiscAmb)
        cmd.Parameters.Append(Parameters.TipoTabela_RiscAmb)
        cmd.Parameters.Append(Parameters.IntConc_RiscAmb)
        cmd.Parameters.Append(Parameters.TecMedicao_RiscAmb)
        cmd.Parameters.Append(Parameters.UtilizEPC_RiscAmb)
        cmd.Parameters.Append(Parameters.UtilizEPI_RiscAmb)
        cmd.Parameters.Append(Parameters.DataAlt_RiscAmb)
        cmd.Parameters.Append(Parameters.UsrAlt_RiscAmb)
        cmd.Parameters.Append(Parameters.DataAltExp_RiscAmb)
    End Sub

    ''' <summary>
    ''' The table key is these four columns together. Delete, ValidaDELETE and LoadByPrimaryKey take
    ''' them in this same order. keys(3) declares four slots, 0 through 3.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim keys(3) As String

        keys(0) = ColumnNames.NumAmbTrF_RiscAmb
        keys(1) = ColumnNames.NumCapRH_RiscAmb
        keys(2) = ColumnNames.NumExpRFun_RiscAmb
        keys(3) = ColumnNames.Num_RiscAmb

        Return keys
    End Function

	''' <summary>
	''' Places the cursor on the zero-based row Index by rewinding and stepping forward, so each
	''' call costs up to RowCount moves. Index 2 gives Rewind plus two MoveNext calls and lands on
	''' the third row. Index &lt;= 0 lands on the first row. Index &gt;= RowCount steps to the
	''' last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
        ' With RowCount 5 and Index 9, the loop runs for i = 0 to 3, four MoveNext calls after
        ' Rewind, which lands on the fifth row. With RowCount 0, any Index of 0 or more takes this
        ' branch, and the loop bound of -2 means nothing moves after Rewind.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                For i As Integer = 0 To (Index - 1)
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' The proxy is created and registered with the query only once. Later accesses return the same
    ''' list.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Adds only a typed indexer over the inherited join list. Each stored JoinParameter is wrapped
    ''' in a JoinClause so this table's column properties can be used on it.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' An unknown alias returns Nothing. A known alias gets a new JoinClause on every access,
        ''' so the cached _J fields of one wrapper are not seen by the next. The tear-off properties
        ''' look conditions up by column name, which keeps a column from being added twice.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' All conditions end up in the stored JoinParameter's JoinConditions, so they
                    ' persist even though the wrapper around it is new on every lookup.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

#Region "ValidaDados"

    ''' <summary>
    ''' AddNew, Insert and Alter call this before touching any data, so an object that fails
    ''' validation changes nothing.
    ''' </summary>
    Private Sub ValidaDados(ByVal objRiscoAmbTrabFuncInfo As RiscoAmbTrabFuncInfo)
        ' The Catch rethrows with a bare Throw, which keeps the original exception and its stack
        ' trace. A validation failure therefore reaches the caller as the
        ' ExceptionValoresInvalidos raised in ValidaDadosNotNull.
        Try
            ValidaDadosNotNull(objRiscoAmbTrabFuncInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumAmbTrF_RiscAmb As Short, ByVal NumCapRH_RiscAmb As Integer, ByVal NumExpRFun_RiscAmb As Short, ByVal Num_RiscAmb As Integer)
        Try
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Collects the name of every missing required field into one comma-separated list, trailing
    ''' comma included, and throws once. The caller therefore sees all missing fields in a single
    ''' exception. Only CodTes_RiscAmb, DataAlt_RiscAmb and UsrAlt_RiscAmb are checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objRiscoAmbTrabFuncInfo As RiscoAmbTrabFuncInfo)
        ' Accumulates one column name plus a comma for each failed check. An empty string after
        ' all three checks means every check passed.
        Dim lstrMsg As String = ""
        Try

			' Only Nothing counts as missing. An empty string passes this check.
			If Not objRiscoAmbTrabFuncInfo.CodTes_RiscAmb Is Nothing Then
			Else
			    lstrMsg = lstrMsg & "CodTes_RiscAmb,"
			End If

			' A DataAlt_RiscAmb equal to the midnight value parsed here counts as not filled in.
			If Not objRiscoAmbTrabFuncInfo.DataAlt_RiscAmb = CDate("#12:00:00 AM#") Then
			Else
			    lstrMsg = lstrMsg & "DataAlt_RiscAmb,"
			End If

			' Same test as CodTes_RiscAmb: only Nothing fails, so an empty UsrAlt_RiscAmb passes.
			If Not objRiscoAmbTrabFuncInfo.UsrAlt_RiscAmb Is Nothing Then
			Else
			    lstrMsg = lstrMsg & "UsrAlt_RiscAmb,"
			End If

            ' Example: CodTes_RiscAmb and UsrAlt_RiscAmb both Nothing, with DataAlt_RiscAmb set,
            ' gives lstrMsg "CodTes_RiscAmb,UsrAlt_RiscAmb," and a single throw carrying that
            ' list.
            If lstrMsg <> "" Then
                Throw New ExceptionValoresInvalidos("", lstrMsg)
            End If
        Catch ex As Exception
            ' Rethrown unchanged, so callers catch ExceptionValoresInvalidos itself rather than a
            ' wrapper. A Nothing info object fails on the first property read, and that
            ' NullReferenceException is rethrown the same way.
            Throw
        End Try
    End Sub

#End Region

#Region "AddNew_RiscoAmbTrabFuncInfo"

    ''' <summary>
    ''' Copies an info object into the entity's current row, which is either a newly added row or an
    ''' already loaded row with the same key. No Insert, Alter or save call is made here.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objRiscoAmbTrabFuncInfo As RiscoAmbTrabFuncInfo)

		Try
            ' Validation runs before FindByPrimaryKey or AddNew, so a failing object neither moves
            ' the cursor nor adds a row.
            Me.ValidaDados(objRiscoAmbTrabFuncInfo)

    		' When rows are loaded and a row with the same key is found, the values below
    		' overwrite that row instead of adding a second one. A miss, or an empty set, adds a
    		' new row.
    		If RowCount <> 0 Then
				' The whole info object goes to FindByPrimaryKey. EOF after the lookup is taken to
				' mean no loaded row has that key.
				Me.FindByPrimaryKey(objRiscoAmbTrabFuncInfo)
				If Me.DefaultView.EOF = True Then
					MyBase.AddNew()
				End If
			Else
				' With no rows loaded there is nothing to search, so this path always adds a row.
				MyBase.AddNew()
			End If

				' Key columns are assigned first. On a matched row this rewrites them with the
				' values that matched. On a new row it gives the row its key.
				Me.Num_RiscAmb = objRiscoAmbTrabFuncInfo.Num_RiscAmb

				Me.NumCapRH_RiscAmb = objRiscoAmbTrabFuncInfo.NumCapRH_RiscAmb

				Me.NumExpRFun_RiscAmb = objRiscoAmbTrabFuncInfo.NumExpRFun_RiscAmb

				Me.NumAmbTrF_RiscAmb = objRiscoAmbTrabFuncInfo.NumAmbTrF_RiscAmb

				' Copied as is. ValidaDados has already rejected Nothing for CodTes_RiscAmb, but
				' an empty string still gets through.
				Me.CodTes_RiscAmb = objRiscoAmbTrabFuncInfo.CodTes_RiscAmb

				Me.TipoTabela_RiscAmb = objRiscoAmbTrabFuncInfo.TipoTabela_RiscAmb
		  ' IntConc_RiscAmb, TecMedicao_RiscAmb and DataAltExp_RiscAmb are the only columns that
		  ' are copied as null when null in the info object. Every other column is copied by
		  ' value.
		  If objRiscoAmbTrabFuncInfo.IsColumnNull(objRiscoAmbTrabFuncInfo.ColumnNames().IntConc_RiscAmb) Then
				Me.SetColumnNull(objRiscoAmbTrabFuncInfo.ColumnNames().IntConc_RiscAmb)
		  Else
				Me.IntConc_RiscAmb = objRiscoAmbTrabFuncInfo.IntConc_RiscAmb
		  End If
		  If objRiscoAmbTrabFuncInfo.IsColumnNull(objRiscoAmbTrabFuncInfo.ColumnNames().TecMedicao_RiscAmb) Then
				Me.SetColumnNull(objRiscoAmbTrabFuncInfo.ColumnNames().TecMedicao_RiscAmb)
		  Else
				Me.TecMedicao_RiscAmb = objRiscoAmbTrabFuncInfo.TecMedicao_RiscAmb
		  End If

				' The Byte columns and DataAlt_RiscAmb are copied by value. A DataAlt_RiscAmb
				' equal to the midnight value cannot reach this line, because ValidaDadosNotNull
				' rejects it.
				Me.UtilizEPC_RiscAmb = objRiscoAmbTrabFuncInfo.UtilizEPC_RiscAmb

				Me.UtilizEPI_RiscAmb = objRiscoAmbTrabFuncInfo.UtilizEPI_RiscAmb

				Me.DataAlt_RiscAmb = objRiscoAmbTrabFuncInfo.DataAlt_RiscAmb

				Me.UsrAlt_RiscAmb = objRiscoAmbTrabFuncInfo.UsrAlt_RiscAmb
		  If objRiscoAmbTrabFuncInfo.IsColumnNull(objRiscoAmbTrabFuncInfo.ColumnNames().DataAltExp_RiscAmb) Then
				Me.SetColumnNull(objRiscoAmbTrabFuncInfo.ColumnNames().DataAltExp_RiscAmb)
		  Else
				Me.DataAltExp_RiscAmb = objRiscoAmbTrabFuncInfo.DataAltExp_RiscAmb
		  End If

		Catch ex As Exception
				Throw
		End Try
    End Sub
#End Region
#Region "Insert_RiscoAmbTrabFuncInfo"
    ''' <summary>
    ''' Writes through the inherited Insert, which receives the info object cast to Info. Unlike
    ''' AddNew, no loaded row is searched or changed here.
    ''' </summary>
    Public Sub Insert(ByVal objRiscoAmbTrabFuncInfo As RiscoAmbTrabFuncInfo)

		Try
            Me.ValidaDados(objRiscoAmbTrabFuncInfo)

			' Validation above throws before the base Insert runs, so no write happens for an
			' invalid object.
			MyBase.Insert(CType(objRiscoAmbTrabFuncInfo, Talledex.UAU.DAL.Info))

    	Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region
#Region "Alter"
    Public Sub Alter(ByVal objRiscoAmbTrabFuncInfo As RiscoAmbTrabFuncInfo)

		Try
            ' Validation runs first, so an invalid object never reaches the inherited Alter. As in
            ' Insert, no loaded row is searched or changed here.
            Me.ValidaDados(objRiscoAmbTrabFuncInfo)

			MyBase.Alter(CType(objRiscoAmbTrabFuncInfo, Talledex.UAU.DAL.Info))

    	Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region
#Region "Delete_RiscoAmbTrabFuncInfo"

    ''' <summary>
    ''' Only the four key columns are filled in. The info object passed on carries nothing else.
    ''' </summary>
    Public Sub Delete(ByVal NumAmbTrF_RiscAmb As Short, ByVal NumCapRH_RiscAmb As Integer, ByVal NumExpRFun_RiscAmb As Short, ByVal Num_RiscAmb As Integer)
        Try
            ' The four key values are copied into a new info object and passed to the other Delete
            ' overload. That overload runs ValidaDELETE again and performs both the database
            ' delete and the removal from the loaded set.
            Me.ValidaDELETE(NumAmbTrF_RiscAmb, NumCapRH_RiscAmb, NumExpRFun_RiscAmb, Num_RiscAmb)
            Dim objRiscoAmbTrabFuncInfo As RiscoAmbTrabFuncInfo = New RiscoAmbTrabFuncInfo()
            objRiscoAmbTrabFuncInfo.Num_RiscAmb = Num_RiscAmb
            objRiscoAmbTrabFuncInfo.NumCapRH_RiscAmb = NumCapRH_RiscAmb
            objRiscoAmbTrabFuncInfo.NumExpRFun_RiscAmb = NumExpRFun_RiscAmb
            objRiscoAmbTrabFuncInfo.NumAmbTrF_RiscAmb = NumAmbTrF_RiscAmb
            Me.Delete(objRiscoAmbTrabFuncInfo)

    	Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by key through the inherited Delete, then removes the matching row from the loaded
    ''' set when one is there, so the database and the in-memory rows agree afterwards.
    ''' </summary>
    Public Sub Delete(ByVal objRiscoAmbTrabFuncInfo As RiscoAmbTrabFuncInfo)


		Dim objRiscoAmbTrabFunc As RiscoAmbTrabFunc = New RiscoAmbTrabFunc()
		Try
            Me.ValidaDELETE(objRiscoAmbTrabFuncInfo.NumAmbTrF_RiscAmb, objRiscoAmbTrabFuncInfo.NumCapRH_RiscAmb, objRiscoAmbTrabFuncInfo.NumExpRFun_RiscAmb, objRiscoAmbTrabFuncInfo.Num_RiscAmb)
			MyBase.Delete(CType(objRiscoAmbTrabFuncInfo, Talledex.UAU.DAL.Info))

			' The database delete has already run above. When rows are loaded, the same row is
			' also removed from the local set and the change is accepted, so the set no longer
			' holds it. Position and filter are saved before the search and put back after it.
			If RowCount <> 0 Then
				Me.ArmazenarPosicaoEFiltro()
				' A separate search object holding only the four key values is used, so
				' FindByPrimaryKey sees the key and nothing else from the caller's object.
				Dim objRiscoAmbTrabFuncInfoProcura As RiscoAmbTrabFuncInfo = New RiscoAmbTrabFuncInfo()
				objRiscoAmbTrabFuncInfoProcura.Num_RiscAmb = objRiscoAmbTrabFuncInfo.Num_RiscAmb
				objRiscoAmbTrabFuncInfoProcura.NumCapRH_RiscAmb = objRiscoAmbTrabFuncInfo.NumCapRH_RiscAmb
				objRiscoAmbTrabFuncInfoProcura.NumExpRFun_RiscAmb = objRiscoAmbTrabFuncInfo.NumExpRFun_RiscAmb
				objRiscoAmbTrabFuncInfoProcura.NumAmbTrF_RiscAmb = objRiscoAmbTrabFuncInfo.NumAmbTrF_RiscAmb
				Me.FindByPrimaryKey(objRiscoAmbTrabFuncInfoProcura)
				' Not EOF means the lookup found the row. On a miss the loaded set is left as it
				' was.
				If Not Me.DefaultView.EOF = True Then
					' adAffectCurrent limits both the delete and the accept to the row the key
					' search landed on.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' Runs on both the hit and the miss path, after the search has finished.
				Me.RestaurarPosicaoFiltro()
			End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region
#Region "GetInfoData"
    ''' <summary>
    ''' Builds a new RiscoAmbTrabFuncInfo on every call from the current row, so later cursor moves
    ''' do not change an object already returned.
    ''' </summary>
    Public Function GetInfoData() As RiscoAmbTrabFuncInfo
        Dim objRiscoAmbTrabFuncInfo As RiscoAmbTrabFuncInfo = New RiscoAmbTrabFuncInfo()

		' Fields are copied only when the cursor is at neither BOF nor EOF. With no current row
		' one of them is true, and the returned object keeps its default values.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

				' Columns other than the three null-checked ones are read unconditionally through
				' the typed getters.
				objRiscoAmbTrabFuncInfo.Num_RiscAmb = Me.Num_RiscAmb

				objRiscoAmbTrabFuncInfo.NumCapRH_RiscAmb = Me.NumCapRH_RiscAmb

				objRiscoAmbTrabFuncInfo.NumExpRFun_RiscAmb = Me.NumExpRFun_RiscAmb

				objRiscoAmbTrabFuncInfo.NumAmbTrF_RiscAmb = Me.NumAmbTrF_RiscAmb

				objRiscoAmbTrabFuncInfo.CodTes_RiscAmb = Me.CodTes_RiscAmb

				objRiscoAmbTrabFuncInfo.TipoTabela_RiscAmb = Me.TipoTabela_RiscAmb
		  ' For a null IntConc_RiscAmb, TecMedicao_RiscAmb or DataAltExp_RiscAmb, the info field
		  ' is left at its default.
		  If Not Me.IsColumnNull("IntConc_RiscAmb") Then
				objRiscoAmbTrabFuncInfo.IntConc_RiscAmb = Me.IntConc_RiscAmb
		  End If
		  If Not Me.IsColumnNull("TecMedicao_RiscAmb") Then
				objRiscoAmbTrabFuncInfo.TecMedicao_RiscAmb = Me.TecMedicao_RiscAmb
		  End If

				objRiscoAmbTrabFuncInfo.UtilizEPC_RiscAmb = Me.UtilizEPC_RiscAmb

				objRiscoAmbTrabFuncInfo.UtilizEPI_RiscAmb = Me.UtilizEPI_RiscAmb

				' DataAlt_RiscAmb is copied as read. An info object built from a row whose value
				' is the midnight value will then fail ValidaDadosNotNull if passed back to
				' AddNew, Insert or Alter.
				objRiscoAmbTrabFuncInfo.DataAlt_RiscAmb = Me.DataAlt_RiscAmb

				objRiscoAmbTrabFuncInfo.UsrAlt_RiscAmb = Me.UsrAlt_RiscAmb
		  If Not Me.IsColumnNull("DataAltExp_RiscAmb") Then
				objRiscoAmbTrabFuncInfo.DataAltExp_RiscAmb = Me.DataAltExp_RiscAmb
		  End If
		End If
		' An object is returned on every call and never Nothing, so callers cannot tell "no
		' current row" from a row of defaults by the result alone.
		Return objRiscoAmbTrabFuncInfo

    End Function

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each parameter name is its column name prefixed with "@". GetInsertCommand and
    ''' AddJoinCondition strip the "@" to get the column back, so names here and in ColumnNames must
    ''' stay in step. Size is set for VarChar columns and is 0 for fixed-size types.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

		''' <summary>
		''' Each read calls CriaADODBAParameter again with the name, SQL type and size, so every
		''' Append in this file goes through its own factory call.
		''' </summary>
		Public Shared ReadOnly Property Num_RiscAmb() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_RiscAmb", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCapRH_RiscAmb() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_RiscAmb", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumExpRFun_RiscAmb() As Parameter
			Get
				' SmallInt matches the Short typed properties and the Short arguments of Delete
				' and LoadByPrimaryKey, as Int matches the Integer ones.
				Return UAUADODBUtil.CriaADODBAParameter("@NumExpRFun_RiscAmb", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumAmbTrF_RiscAmb() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumAmbTrF_RiscAmb", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodTes_RiscAmb() As Parameter
			Get
				' The VarChar sizes set in this class are 20, 15, 40 and 8. Neither the typed nor
				' the string properties check a value's length against them.
				Return UAUADODBUtil.CriaADODBAParameter("@CodTes_RiscAmb", SqlDbType.VarChar, 20)
			End Get
		End Property

		Public Shared ReadOnly Property TipoTabela_RiscAmb() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoTabela_RiscAmb", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property IntConc_RiscAmb() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IntConc_RiscAmb", SqlDbType.VarChar, 15)
			End Get
		End Property

		Public Shared ReadOnly Property TecMedicao_RiscAmb() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TecMedicao_RiscAmb", SqlDbType.VarChar, 40)
			End Get
		End Property

		Public Shared ReadOnly Property UtilizEPC_RiscAmb() As Parameter
			Get
				' TinyInt matches the Byte typed properties of UtilizEPC_RiscAmb and
				' UtilizEPI_RiscAmb.
				Return UAUADODBUtil.CriaADODBAParameter("@UtilizEPC_RiscAmb", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UtilizEPI_RiscAmb() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UtilizEPI_RiscAmb", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_RiscAmb() As Parameter
			Get
				' Both DateTime columns, DataAlt_RiscAmb and DataAltExp_RiscAmb, pass size 0 like
				' the other fixed-size types.
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_RiscAmb", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_RiscAmb() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_RiscAmb", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAltExp_RiscAmb() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAltExp_RiscAmb", SqlDbType.DateTime, 0)
			End Get
		End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' ColumnNames is marked not visible to COM, so this class repeats the same names as read-only
    ''' properties for COM callers.
    ''' </summary>
    <ComClass()> _
    Public Class RiscoAmbTrabFuncColumnNames

	''' <summary>
	''' Each property returns the same literal as the matching ColumnNames constant, so a renamed
	''' column has to change both.
	''' </summary>
	Public ReadOnly Property Num_RiscAmb() As String
		Get
			Return "Num_RiscAmb"
		End Get
	End Property
	Public ReadOnly Property NumCapRH_RiscAmb() As String
		Get
			Return "NumCapRH_RiscAmb"
		End Get
	End Property
	Public ReadOnly Property NumExpRFun_RiscAmb() As String
		Get
			Return "NumExpRFun_RiscAmb"
		End Get
	End Property
	Public ReadOnly Property NumAmbTrF_RiscAmb() As String
		Get
			Return "NumAmbTrF_RiscAmb"
		End Get
	End Property
	Public ReadOnly Property CodTes_RiscAmb() As String
		Get
			Return "CodTes_RiscAmb"
		End Get
	End Property
	Public ReadOnly Property TipoTabela_RiscAmb() As String
		Get
			Return "TipoTabela_RiscAmb"
		End Get
	End Property
	Public ReadOnly Property IntConc_RiscAmb() As String
		Get
			Return "IntConc_RiscAmb"
		End Get
	End Property
	Public ReadOnly Property TecMedicao_RiscAmb() As String
		Get
			Return "TecMedicao_RiscAmb"
		End Get
	End Property
	Public ReadOnly Property UtilizEPC_RiscAmb() As String
		Get
			Return "UtilizEPC_RiscAmb"
		End Get
	End Property
	Public ReadOnly Property UtilizEPI_RiscAmb() As String
		Get
			Return "UtilizEPI_RiscAmb"
		End Get
	End Property
	Public ReadOnly Property DataAlt_RiscAmb() As String
		Get
			Return "DataAlt_RiscAmb"
		End Get
	End Property
	Public ReadOnly Property UsrAlt_RiscAmb() As String
		Get
			Return "UsrAlt_RiscAmb"
		End Get
	End Property
	Public ReadOnly Property DataAltExp_RiscAmb() As String
		Get
			Return "DataAltExp_RiscAmb"
		End Get
	End Property
    End Class
    <ComVisible(False)> _
    Public Class ColumnNames

		''' <summary>
		''' Const values are compiled into every caller, so code built against this class keeps the
		''' old text after a rename until it is rebuilt.
		''' </summary>
		Public Const Num_RiscAmb As String  = "Num_RiscAmb"
		Public Const NumCapRH_RiscAmb As String  = "NumCapRH_RiscAmb"
		Public Const NumExpRFun_RiscAmb As String  = "NumExpRFun_RiscAmb"
		Public Const NumAmbTrF_RiscAmb As String  = "NumAmbTrF_RiscAmb"
		Public Const CodTes_RiscAmb As String  = "CodTes_RiscAmb"
		Public Const TipoTabela_RiscAmb As String  = "TipoTabela_RiscAmb"
		Public Const IntConc_RiscAmb As String  = "IntConc_RiscAmb"
		Public Const TecMedicao_RiscAmb As String  = "TecMedicao_RiscAmb"
		Public Const UtilizEPC_RiscAmb As String  = "UtilizEPC_RiscAmb"
		Public Const UtilizEPI_RiscAmb As String  = "UtilizEPI_RiscAmb"
		Public Const DataAlt_RiscAmb As String  = "DataAlt_RiscAmb"
		Public Const UsrAlt_RiscAmb As String  = "UsrAlt_RiscAmb"
		Public Const DataAltExp_RiscAmb As String  = "DataAltExp_RiscAmb"

    End Class
#End Region

#Region "Fields Struct"
    ''' <summary>
    ''' Holds one Field slot per column. Each typed property hands its slot and column name to
    ''' GetField.
    ''' </summary>
    Private Class MyFields

		''' <summary>
		''' Auto-properties start as Nothing. Each slot belongs to one column and is passed to
		''' GetField only with that column's name.
		''' </summary>
		Public Property Num_RiscAmb As Field
		Public Property NumCapRH_RiscAmb As Field
		Public Property NumExpRFun_RiscAmb As Field
		Public Property NumAmbTrF_RiscAmb As Field
		Public Property CodTes_RiscAmb As Field
		Public Property TipoTabela_RiscAmb As Field
		Public Property IntConc_RiscAmb As Field
		Public Property TecMedicao_RiscAmb As Field
		Public Property UtilizEPC_RiscAmb As Field
		Public Property UtilizEPI_RiscAmb As Field
		Public Property DataAlt_RiscAmb As Field
		Public Property UsrAlt_RiscAmb As Field
		Public Property DataAltExp_RiscAmb As Field

    End Class
    ''' <summary>
    ''' One MyFields per entity instance, created together with the entity.
    ''' </summary>
    Private fields As MyFields = New MyFields()
#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter and exposes this table's columns as join conditions on it, plus
    ''' result-column and free-form condition helpers. Its state is the wrapped parameter, a lazily
    ''' built tear-off and one cached condition per column.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return Me._tearOff
            End Get
        End Property

        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Each property finds or creates the condition for one column in the wrapped
		''' JoinParameter's JoinConditions, using the plain column name from ColumnNames as the key.
		''' </summary>
		<ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

			''' <summary>
			''' Reuses an existing condition on this column before creating one, so access through
			''' any wrapper of the same join yields a single condition per column.
			''' </summary>
			Public ReadOnly Property Num_RiscAmb() As JoinCondition
				Get
					Dim _JoinCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_RiscAmb) Then
						_JoinCondition = Me._clause.JoinConditions(ColumnNames.Num_RiscAmb)
					Else
						' New conditions compare with Equal and pass "RiscoAmbTrabFunc" as the
						' table name, unlike AddJoinCondition, which passes Nothing in that
						' position.
						_JoinCondition = New JoinCondition(ColumnNames.Num_RiscAmb, Parameters.Num_RiscAmb, "", WhereParameter.Operand.Equal, False, Nothing, "RiscoAmbTrabFunc")
						' The dictionary is checked before this call, so a column already present
						' is never passed to AddJoinCondition a second time.
						Me._clause.AddJoinCondition(_JoinCondition)
					End If
					Return _JoinCondition
				End Get
			End Property

			Public ReadOnly Property NumCapRH_RiscAmb() As JoinCondition
				Get
					Dim _JoinCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_RiscAmb) Then
						_JoinCondition = Me._clause.JoinConditions(ColumnNames.NumCapRH_RiscAmb)
					Else
						_JoinCondition = New JoinCondition(ColumnNames.NumCapRH_RiscAmb, Parameters.NumCapRH_RiscAmb, "", WhereParameter.Operand.Equal, False, Nothing, "RiscoAmbTrabFunc")
						Me._clause.AddJoinCondition(_JoinCondition)
					End If
					Return _JoinCondition
				End Get
			End Property

			Public ReadOnly Property NumExpRFun_RiscAmb() As JoinCondition
				Get
					Dim _JoinCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumExpRFun_RiscAmb) Then
						_JoinCondition = Me._clause.JoinConditions(ColumnNames.NumExpRFun_RiscAmb)
					Else
						_JoinCondition = New JoinCondition(ColumnNames.NumExpRFun_RiscAmb, Parameters.NumExpRFun_RiscAmb, "", WhereParameter.Operand.Equal, False, Nothing, "RiscoAmbTrabFunc")
						Me._clause.AddJoinCondition(_JoinCondition)
					End If
					Return _JoinCondition
				End Get
			End Property

			Public ReadOnly Property NumAmbTrF_RiscAmb() As JoinCondition
				Get
					Dim _JoinCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumAmbTrF_RiscAmb) Then
						_JoinCondition = Me._clause.JoinConditions(ColumnNames.NumAmbTrF_RiscAmb)
					Else
						_JoinCondition = New JoinCondition(ColumnNames.NumAmbTrF_RiscAmb, Parameters.NumAmbTrF_RiscAmb, "", WhereParameter.Operand.Equal, False, Nothing, "RiscoAmbTrabFunc")
						Me._clause.AddJoinCondition(_JoinCondition)
					End If
					Return _JoinCondition
				End Get
			End Property

			Public ReadOnly Property CodTes_RiscAmb() As JoinCondition
				Get
					Dim _JoinCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodTes_RiscAmb) Then
						_JoinCondition = Me._clause.JoinConditions(ColumnNames.CodTes_RiscAmb)
					Else
						_JoinCondition = New JoinCondition(ColumnNames.CodTes_RiscAmb, Parameters.CodTes_RiscAmb, "", WhereParameter.Operand.Equal, False, Nothing, "RiscoAmbTrabFunc")
						Me._clause.AddJoinCondition(_JoinCondition)
					End If
					Return _JoinCondition
				End Get
			End Property

			Public ReadOnly Property TipoTabela_RiscAmb() As JoinCondition
				Get
					Dim _JoinCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoTabela_RiscAmb) Then
						_JoinCondition = Me._clause.JoinConditions(ColumnNames.TipoTabela_RiscAmb)
					Else
						_JoinCondition = New JoinCondition(ColumnNames.TipoTabela_RiscAmb, Parameters.TipoTabela_RiscAmb, "", WhereParameter.Operand.Equal, False, Nothing, "RiscoAmbTrabFunc")
						Me._clause.AddJoinCondition(_JoinCondition)
					End If
					Return _JoinCondition
				End Get
			End Property

			Public ReadOnly Property IntConc_RiscAmb() As JoinCondition
				Get
					Dim _JoinCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.IntConc_RiscAmb) Then
						_JoinCondition = Me._clause.JoinConditions(ColumnNames.IntConc_RiscAmb)
					Else
						_JoinCondition = New JoinCondition(ColumnNames.IntConc_RiscAmb, Parameters.IntConc_RiscAmb, "", WhereParameter.Operand.Equal, False, Nothing, "RiscoAmbTrabFunc")
						Me._clause.AddJoinCondition(_JoinCondition)
					End If
					Return _JoinCondition
				End Get
			End Property

			Public ReadOnly Property TecMedicao_RiscAmb() As JoinCondition
				Get
					Dim _JoinCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TecMedicao_RiscAmb) Then
						_JoinCondition = Me._clause.JoinConditions(ColumnNames.TecMedicao_RiscAmb)
					Else
						_JoinCondition = New JoinCondition(ColumnNames.TecMedicao_RiscAmb, Parameters.TecMedicao_RiscAmb, "", WhereParameter.Operand.Equal, False, Nothing, "RiscoAmbTrabFunc")
						Me._clause.AddJoinCondition(_JoinCondition)
					End If
					Return _JoinCondition
				End Get
			End Property

			Public ReadOnly Property UtilizEPC_RiscAmb() As JoinCondition
				Get
					Dim _JoinCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UtilizEPC_RiscAmb) Then
						_JoinCondition = Me._clause.JoinConditions(ColumnNames.UtilizEPC_RiscAmb)
					Else
						_JoinCondition = New JoinCondition(ColumnNames.UtilizEPC_RiscAmb, Parameters.UtilizEPC_RiscAmb, "", WhereParameter.Operand.Equal, False, Nothing, "RiscoAmbTrabFunc")
						Me._clause.AddJoinCondition(_JoinCondition)
					End If
					Return _JoinCondition
				End Get
			End Property

			Public ReadOnly Property UtilizEPI_RiscAmb() As JoinCondition
				Get
					Dim _JoinCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UtilizEPI_RiscAmb) Then
						_JoinCondition = Me._clause.JoinConditions(ColumnNames.UtilizEPI_RiscAmb)
					Else
						_JoinCondition = New JoinCondition(ColumnNames.UtilizEPI_RiscAmb, Parameters.UtilizEPI_RiscAmb, "", WhereParameter.Operand.Equal, False, Nothing, "RiscoAmbTrabFunc")
						Me._clause.AddJoinCondition(_JoinCondition)
					End If
					Return _JoinCondition
				End Get
			End Property

			Public ReadOnly Property DataAlt_RiscAmb() As JoinCondition
				Get
					Dim _JoinCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_RiscAmb) Then
						_JoinCondition = Me._clause.JoinConditions(ColumnNames.DataAlt_RiscAmb)
					Else
						_JoinCondition = New JoinCondition(ColumnNames.DataAlt_RiscAmb, Parameters.DataAlt_RiscAmb, "", WhereParameter.Operand.Equal, False, Nothing, "RiscoAmbTrabFunc")
						Me._clause.AddJoinCondition(_JoinCondition)
					End If
					Return _JoinCondition
				End Get
			End Property

			Public ReadOnly Property UsrAlt_RiscAmb() As JoinCondition
				Get
					Dim _JoinCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_RiscAmb) Then
						_JoinCondition = Me._clause.JoinConditions(ColumnNames.UsrAlt_RiscAmb)
					Else
						_JoinCondition = New JoinCondition(ColumnNames.UsrAlt_RiscAmb, Parameters.UsrAlt_RiscAmb, "", WhereParameter.Operand.Equal, False, Nothing, "RiscoAmbTrabFunc")
						Me._clause.AddJoinCondition(_JoinCondition)
					End If
					Return _JoinCondition
				End Get
			End Property

			Public ReadOnly Property DataAltExp_RiscAmb() As JoinCondition
				Get
					Dim _JoinCondition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAltExp_RiscAmb) Then
						_JoinCondition = Me._clause.JoinConditions(ColumnNames.DataAltExp_RiscAmb)
					Else
						_JoinCondition = New JoinCondition(ColumnNames.DataAltExp_RiscAmb, Parameters.DataAltExp_RiscAmb, "", WhereParameter.Operand.Equal, False, Nothing, "RiscoAmbTrabFunc")
						Me._clause.AddJoinCondition(_JoinCondition)
					End If
					Return _JoinCondition
				End Get
			End Property

			Private _clause As JoinParameter
		End Class

        ''' <summary>
        ''' The column name is passed through unchanged, and nothing here checks it against
        ''' ColumnNames.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		''' <summary>
		''' Only the result columns are cleared. Join conditions stay in place.
		''' </summary>
		Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		''' <summary>
		''' Empties the wrapped JoinParameter's conditions and the cached fields together, so a
		''' later property read creates a fresh condition instead of returning one that is no longer
		''' in the dictionary. As a Protected member it is callable only from JoinClause or a
		''' derived class.
		''' </summary>
		Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_RiscAmb_J = Nothing
            Me._NumCapRH_RiscAmb_J = Nothing
            Me._NumExpRFun_RiscAmb_J = Nothing
            Me._NumAmbTrF_RiscAmb_J = Nothing
            Me._CodTes_RiscAmb_J = Nothing
            Me._TipoTabela_RiscAmb_J = Nothing
            Me._IntConc_RiscAmb_J = Nothing
            Me._TecMedicao_RiscAmb_J = Nothing
            Me._UtilizEPC_RiscAmb_J = Nothing
            Me._UtilizEPI_RiscAmb_J = Nothing
            Me._DataAlt_RiscAmb_J = Nothing
            Me._UsrAlt_RiscAmb_J = Nothing
            Me._DataAltExp_RiscAmb_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim columnName As String
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            Dim objJoinCondition As JoinCondition
            ' A key already present returns the stored condition, so a second call with a
            ' different Operand does not change that condition's operator.
            If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
                objJoinCondition = Me._joinparameter.JoinConditions(columnName)
            Else
                objJoinCondition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(objJoinCondition)
			End If
            Return objJoinCondition
        End Function

#Region "JoinFields"

		''' <summary>
		''' The first read asks the tear-off, which finds or adds the column's condition. Later
		''' reads on the same wrapper skip the dictionary until ClearJoinConditions resets the
		''' cache.
		''' </summary>
		Public ReadOnly Property Num_RiscAmb() As JoinCondition
			Get
				If Me._Num_RiscAmb_J Is Nothing Then
					Me._Num_RiscAmb_J = Me.TearOff.Num_RiscAmb
				End If
				Return Me._Num_RiscAmb_J
			End Get
		End Property
		Private _Num_RiscAmb_J As JoinCondition = Nothing

		Public ReadOnly Property NumCapRH_RiscAmb() As JoinCondition
			Get
				If Me._NumCapRH_RiscAmb_J Is Nothing Then
					Me._NumCapRH_RiscAmb_J = Me.TearOff.NumCapRH_RiscAmb
				End If
				Return Me._NumCapRH_RiscAmb_J
			End Get
		End Property
		Private _NumCapRH_RiscAmb_J As JoinCondition = Nothing

		Public ReadOnly Property NumExpRFun_RiscAmb() As JoinCondition
			Get
				If Me._NumExpRFun_RiscAmb_J Is Nothing Then
					Me._NumExpRFun_RiscAmb_J = Me.TearOff.NumExpRFun_RiscAmb
				End If
				Return Me._NumExpRFun_RiscAmb_J
			End Get
		End Property
		Private _NumExpRFun_RiscAmb_J As JoinCondition = Nothing

		Public ReadOnly Property NumAmbTrF_RiscAmb() As JoinCondition
			Get
				If Me._NumAmbTrF_RiscAmb_J Is Nothing Then
					Me._NumAmbTrF_RiscAmb_J = Me.TearOff.NumAmbTrF_RiscAmb
				End If
				Return Me._NumAmbTrF_RiscAmb_J
			End Get
		End Property
		Private _NumAmbTrF_RiscAmb_J As JoinCondition = Nothing

		Public ReadOnly Property CodTes_RiscAmb() As JoinCondition
			Get
				If Me._CodTes_RiscAmb_J Is Nothing Then
					Me._CodTes_RiscAmb_J = Me.TearOff.CodTes_RiscAmb
				End If
				Return Me._CodTes_RiscAmb_J
			End Get
		End Property
		Private _CodTes_RiscAmb_J As JoinCondition = Nothing

		Public ReadOnly Property TipoTabela_RiscAmb() As JoinCondition
			Get
				If Me._TipoTabela_RiscAmb_J Is Nothing Then
					Me._TipoTabela_RiscAmb_J = Me.TearOff.TipoTabela_RiscAmb
				End If
				Return Me._TipoTabela_RiscAmb_J
			End Get
		End Property
		Private _TipoTabela_RiscAmb_J As JoinCondition = Nothing

		Public ReadOnly Property IntConc_RiscAmb() As JoinCondition
			Get
				If Me._IntConc_RiscAmb_J Is Nothing Then
					Me._IntConc_RiscAmb_J = Me.TearOff.IntConc_RiscAmb
				End If
				Return Me._IntConc_RiscAmb_J
			End Get
		End Property
		Private _IntConc_RiscAmb_J As JoinCondition = Nothing

		Public ReadOnly Property TecMedicao_RiscAmb() As JoinCondition
			Get
				If Me._TecMedicao_RiscAmb_J Is Nothing Then
					Me._TecMedicao_RiscAmb_J = Me.TearOff.TecMedicao_RiscAmb
				End If
				Return Me._TecMedicao_RiscAmb_J
			End Get
		End Property
		Private _TecMedicao_RiscAmb_J As JoinCondition = Nothing

		Public ReadOnly Property UtilizEPC_RiscAmb() As JoinCondition
			Get
				If Me._UtilizEPC_RiscAmb_J Is Nothing Then
					Me._UtilizEPC_RiscAmb_J = Me.TearOff.UtilizEPC_RiscAmb
				End If
				Return Me._UtilizEPC_RiscAmb_J
			End Get
		End Property
		Private _UtilizEPC_RiscAmb_J As JoinCondition = Nothing

		Public ReadOnly Property UtilizEPI_RiscAmb() As JoinCondition
			Get
				If Me._UtilizEPI_RiscAmb_J Is Nothing Then
					Me._UtilizEPI_RiscAmb_J = Me.TearOff.UtilizEPI_RiscAmb
				End If
				Return Me._UtilizEPI_RiscAmb_J
			End Get
		End Property
		Private _UtilizEPI_RiscAmb_J As JoinCondition = Nothing

		Public ReadOnly Property DataAlt_RiscAmb() As JoinCondition
			Get
				If Me._DataAlt_RiscAmb_J Is Nothing Then
					Me._DataAlt_RiscAmb_J = Me.TearOff.DataAlt_RiscAmb
				End If
				Return Me._DataAlt_RiscAmb_J
			End Get
		End Property
		Private _DataAlt_RiscAmb_J As JoinCondition = Nothing

		Public ReadOnly Property UsrAlt_RiscAmb() As JoinCondition
			Get
				If Me._UsrAlt_RiscAmb_J Is Nothing Then
					Me._UsrAlt_RiscAmb_J = Me.TearOff.UsrAlt_RiscAmb
				End If
				Return Me._UsrAlt_RiscAmb_J
			End Get
		End Property
		Private _UsrAlt_RiscAmb_J As JoinCondition = Nothing

		Public ReadOnly Property DataAltExp_RiscAmb() As JoinCondition
			Get
				If Me._DataAltExp_RiscAmb_J Is Nothing Then
					Me._DataAltExp_RiscAmb_J = Me.TearOff.DataAltExp_RiscAmb
				End If
				Return Me._DataAltExp_RiscAmb_J
			End Get
		End Property
		Private _DataAltExp_RiscAmb_J As JoinCondition = Nothing


#End Region

    End Class
#End Region

	''' <summary>
	''' The info overload of AddNew calls MyBase.AddNew directly, not this override, so an override
	''' of AddNew() in a derived class is not run by AddNew(info).
	''' </summary>
	Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row and column of the table with no filter.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' Returns LoadFromSql's Boolean. No parameters and no WHERE text are passed, so any where
        ' conditions are not part of this statement text.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' Arguments come in GetPrimaryKeyFields order. The Short arguments match the SmallInt
    ''' parameters, and the Integer arguments match the Int ones.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumAmbTrF_RiscAmb As Short, ByVal NumCapRH_RiscAmb As Integer, ByVal NumExpRFun_RiscAmb As Short, ByVal Num_RiscAmb As Integer) As Boolean
        Dim listaParametros As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""

        ' The four key values go into listaParametros, which supplies both the declaration text
        ' built below and the values passed to LoadFromSql.
        listaParametros.Add(_RiscoAmbTrabFunc.Parameters.Num_RiscAmb, Num_RiscAmb)
        listaParametros.Add(_RiscoAmbTrabFunc.Parameters.NumCapRH_RiscAmb, NumCapRH_RiscAmb)
        listaParametros.Add(_RiscoAmbTrabFunc.Parameters.NumExpRFun_RiscAmb, NumExpRFun_RiscAmb)
        listaParametros.Add(_RiscoAmbTrabFunc.Parameters.NumAmbTrF_RiscAmb, NumAmbTrF_RiscAmb)

		' The declaration text and the values passed to LoadFromSql both come from
		' listaParametros, so they cannot disagree in count or order.
		Dim strsql As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

		' wherePrimaryKey is still empty at this point, so this line leaves the SQL text ending in
		' "WHERE ". The key condition is joined on in the LoadFromSql call below, after
		' GetWherePrimaryKey has filled it in.
		strsql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

		wherePrimaryKey = Me.GetWherePrimaryKey
		Return MyBase.LoadFromSql(strsql + wherePrimaryKey, listaParametros)

    End Function

    ''' <summary>
    ''' Created on first call and reused afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As RiscoAmbTrabFuncColumnNames
		If adc Is Nothing Then
			adc = New RiscoAmbTrabFuncColumnNames
		End If
		Return adc
	End Function
    ''' <summary>
    ''' Assigned only by ColumnNamesCOM.
    ''' </summary>
    Private adc As RiscoAmbTrabFuncColumnNames

#Region "Properties"
    ''' <summary>
    ''' Property types follow the parameter types: Int as Integer, SmallInt as Short, TinyInt as
    ''' Byte, VarChar as String and DateTime as DateTime. Changing a column type means changing both
    ''' places.
    ''' </summary>
    Public Overridable Overloads Property [Num_RiscAmb]() As Integer
        Get
            ' The getter and setter both resolve the column through GetField with this property's
            ' MyFields slot and a literal that must equal ColumnNames.Num_RiscAmb.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.[Num_RiscAmb], "Num_RiscAmb"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.[Num_RiscAmb], "Num_RiscAmb"), value)
        End Set
    End Property
    Public Overridable Overloads Property [NumCapRH_RiscAmb]() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.[NumCapRH_RiscAmb], "NumCapRH_RiscAmb"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.[NumCapRH_RiscAmb], "NumCapRH_RiscAmb"), value)
        End Set
    End Property
    Public Overridable Overloads Property [NumExpRFun_RiscAmb]() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.[NumExpRFun_RiscAmb], "NumExpRFun_RiscAmb"))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.[NumExpRFun_RiscAmb], "NumExpRFun_RiscAmb"), value)
        End Set
    End Property
    Public Overridable Overloads Property [NumAmbTrF_RiscAmb]() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.[NumAmbTrF_RiscAmb], "NumAmbTrF_RiscAmb"))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.[NumAmbTrF_RiscAmb], "NumAmbTrF_RiscAmb"), value)
        End Set
    End Property
    Public Overridable Overloads Property [CodTes_RiscAmb]() As String
        Get
            ' These setters do no validation. ValidaDadosNotNull's Nothing checks for
            ' CodTes_RiscAmb and UsrAlt_RiscAmb apply to info objects passed to AddNew, Insert and
            ' Alter, not to values set here.
            Return MyBase.GetString(MyBase.GetField(Me.fields.[CodTes_RiscAmb], "CodTes_RiscAmb"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.[CodTes_RiscAmb], "CodTes_RiscAmb"), value)
        End Set
    End Property
    Public Overridable Overloads Property [TipoTabela_RiscAmb]() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.[TipoTabela_RiscAmb], "TipoTabela_RiscAmb"))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.[TipoTabela_RiscAmb], "TipoTabela_RiscAmb"), value)
        End Set
    End Property
    Public Overridable Overloads Property [IntConc_RiscAmb]() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.[IntConc_RiscAmb], "IntConc_RiscAmb"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.[IntConc_RiscAmb], "IntConc_RiscAmb"), value)
        End Set
    End Property
    Public Overridable Overloads Property [TecMedicao_RiscAmb]() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.[TecMedicao_RiscAmb], "TecMedicao_RiscAmb"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.[TecMedicao_RiscAmb], "TecMedicao_RiscAmb"), value)
        End Set
    End Property
    ''' <summary>
    ''' TinyInt maps to Byte, so only 0 to 255 can be held.
    ''' </summary>
    Public Overridable Overloads Property [UtilizEPC_RiscAmb]() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.[UtilizEPC_RiscAmb], "UtilizEPC_RiscAmb"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.[UtilizEPC_RiscAmb], "UtilizEPC_RiscAmb"), value)
        End Set
    End Property
    Public Overridable Overloads Property [UtilizEPI_RiscAmb]() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.[UtilizEPI_RiscAmb], "UtilizEPI_RiscAmb"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.[UtilizEPI_RiscAmb], "UtilizEPI_RiscAmb"), value)
        End Set
    End Property
    Public Overridable Overloads Property [DataAlt_RiscAmb]() As DateTime
        Get
            ' This is the column ValidaDadosNotNull compares with a midnight value. The setter
            ' stores whatever DateTime it receives, that value included.
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.[DataAlt_RiscAmb], "DataAlt_RiscAmb"))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.[DataAlt_RiscAmb], "DataAlt_RiscAmb"), value)
        End Set
    End Property
    Public Overridable Overloads Property [UsrAlt_RiscAmb]() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.[UsrAlt_RiscAmb], "UsrAlt_RiscAmb"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.[UsrAlt_RiscAmb], "UsrAlt_RiscAmb"), value)
        End Set
    End Property
    Public Overridable Overloads Property [DataAltExp_RiscAmb]() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.[DataAltExp_RiscAmb], "DataAltExp_RiscAmb"))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.[DataAltExp_RiscAmb], "DataAltExp_RiscAmb"), value)
        End Set
    End Property
#End Region

#Region "String Properties"


		''' <summary>
		''' In these string properties an empty string stores NULL, and a NULL reads back as an
		''' empty string. They therefore cannot write an empty string to any column, key columns
		''' included.
		''' </summary>
		Public Overridable Overloads Property [s_Num_RiscAmb]() As String
			Get
				' The null test comes first, so GetIntegerAsString runs only on a non-NULL value.
				If Me.IsColumnNull("Num_RiscAmb") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.[Num_RiscAmb], "Num_RiscAmb"))
				End If
			End Get
			Set(ByVal value As String)
				' Visual Basic's = treats Nothing and String.Empty as equal for strings, so
				' assigning Nothing also sets the column to NULL.
				If String.Empty = value Then
					Me.SetColumnNull("Num_RiscAmb")
				Else
					' Non-empty text is converted by SetIntegerAsString and stored through the
					' typed Num_RiscAmb property, so an override of that property also sees string
					' assignments.
					Me.[Num_RiscAmb] = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Overloads Property [s_NumCapRH_RiscAmb]() As String
			Get
				If Me.IsColumnNull("NumCapRH_RiscAmb") Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.[NumCapRH_RiscAmb], "NumCapRH_RiscAmb"))
				End If
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull("NumCapRH_RiscAmb")
				Else
					Me.[NumCapRH_RiscAmb] = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Overloads Property [s_NumExpRFun_RiscAmb]() As String
			Get
				If Me.IsColumnNull("NumExpRFun_RiscAmb") Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.[NumExpRFun_RiscAmb], "NumExpRFun_RiscAmb"))
				End If
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull("NumExpRFun_RiscAmb")
				Else
					Me.[NumExpRFun_RiscAmb] = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		Public Overridable Overloads Property [s_NumAmbTrF_RiscAmb]() As String
			Get
				If Me.IsColumnNull("NumAmbTrF_RiscAmb") Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.[NumAmbTrF_RiscAmb], "NumAmbTrF_RiscAmb"))
				End If
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull("NumAmbTrF_RiscAmb")
				Else
					Me.[NumAmbTrF_RiscAmb] = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		Public Overridable Overloads Property [s_CodTes_RiscAmb]() As String
			Get
				If Me.IsColumnNull("CodTes_RiscAmb") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.[CodTes_RiscAmb], "CodTes_RiscAmb"))
				End If
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull("CodTes_RiscAmb")
				Else
					Me.[CodTes_RiscAmb] = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Overloads Property [s_TipoTabela_RiscAmb]() As String
			Get
				If Me.IsColumnNull("TipoTabela_RiscAmb") Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.[TipoTabela_RiscAmb], "TipoTabela_RiscAmb"))
				End If
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull("TipoTabela_RiscAmb")
				Else
					Me.[TipoTabela_RiscAmb] = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		Public Overridable Overloads Property [s_IntConc_RiscAmb]() As String
			Get
				If Me.IsColumnNull("IntConc_RiscAmb") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.[IntConc_RiscAmb], "IntConc_RiscAmb"))
				End If
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull("IntConc_RiscAmb")
				Else
					Me.[IntConc_RiscAmb] = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Overloads Property [s_TecMedicao_RiscAmb]() As String
			Get
				If Me.IsColumnNull("TecMedicao_RiscAmb") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.[TecMedicao_RiscAmb], "TecMedicao_RiscAmb"))
				End If
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull("TecMedicao_RiscAmb")
				Else
					Me.[TecMedicao_RiscAmb] = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Overloads Property [s_UtilizEPC_RiscAmb]() As String
			Get
				If Me.IsColumnNull("UtilizEPC_RiscAmb") Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.[UtilizEPC_RiscAmb], "UtilizEPC_RiscAmb"))
				End If
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull("UtilizEPC_RiscAmb")
				Else
					Me.[UtilizEPC_RiscAmb] = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property

		Public Overridable Overloads Property [s_UtilizEPI_RiscAmb]() As String
			Get
				If Me.IsColumnNull("UtilizEPI_RiscAmb") Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.[UtilizEPI_RiscAmb], "UtilizEPI_RiscAmb"))
				End If
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull("UtilizEPI_RiscAmb")
				Else
					Me.[UtilizEPI_RiscAmb] = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property

		Public Overridable Overloads Property [s_DataAlt_RiscAmb]() As String
			Get
				If Me.IsColumnNull("DataAlt_RiscAmb") Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.[DataAlt_RiscAmb], "DataAlt_RiscAmb"))
				End If
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull("DataAlt_RiscAmb")
				Else
					' Only an exact empty string or Nothing maps to NULL, so whitespace-only text
					' is handed to SetDateTimeAsString for parsing like any other text.
					Me.[DataAlt_RiscAmb] = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

		Public Overridable Overloads Property [s_UsrAlt_RiscAmb]() As String
			Get
				If Me.IsColumnNull("UsrAlt_RiscAmb") Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.[UsrAlt_RiscAmb], "UsrAlt_RiscAmb"))
				End If
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull("UsrAlt_RiscAmb")
				Else
					Me.[UsrAlt_RiscAmb] = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

		Public Overridable Overloads Property [s_DataAltExp_RiscAmb]() As String
			Get
				If Me.IsColumnNull("DataAltExp_RiscAmb") Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.[DataAltExp_RiscAmb], "DataAltExp_RiscAmb"))
				End If
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull("DataAltExp_RiscAmb")
				Else
					Me.[DataAltExp_RiscAmb] = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property


#End Region

End Class
