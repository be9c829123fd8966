' Maps rows of the ConfigSeguroAuto table onto a recordset-backed entity. Typed properties read
' and write the columns of the current row, and the s_ variants expose the same columns as
' strings, where an empty string means null. The Where, Aggregate and Joins objects let callers
' add filter, aggregate and join conditions to the entity's Query without writing column names,
' and they cache one object per column until reset or cleared. GetInsertCommand, GetUpdateCommand
' and GetDeleteCommand build ADO text commands from the Parameters definitions, and
' CreateParameters fixes the column order. The methods that take a ConfigSeguroAutoInfo check it
' with ValidaDados before AddNew, Insert or Alter, and GetInfoData copies the current row back
' into a new info object.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

Imports UAUADODB

''' <summary>
''' The class is abstract; Delete creates a derived ConfigSeguroAuto with New. The constructor sets
''' QuerySource, which the INSERT, DELETE and SELECT text built here and every where registration
''' use as the table name.
''' </summary>
Public MustInherit Class _ConfigSeguroAuto
	Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Holds the owning entity and offers one property per column. Each property creates its
    ''' WhereParameter through TearOff on first read and then caches it, so repeated use of
    ''' Where.Num_csa refers to a single condition that was registered with the query only once.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        ''' <summary>
        ''' The entity passed here is the one whose Query receives every parameter this clause or
        ''' its tear-off registers.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and kept for the life of the clause. It holds no per-column state,
        ''' so WhereClauseReset has no need to discard it.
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
		''' Each property read here builds a new WhereParameter with the Equal operand and adds it
		''' to the entity's query under QuerySource, without checking for an existing one. Reading
		''' Num_csa twice on the tear-off therefore adds two conditions on the column. The cached
		''' properties of WhereClause call into this class only while their slot is Nothing.
		''' </summary>
		<ComVisible(false)>Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_csa() As WhereParameter
				Get
					' Pairs the column name constant with the @Num_csa Int parameter built by
					' Parameters. The object returned is the same one passed to AddWhereParemeter,
					' so the caller can go on configuring the registered condition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_csa, Parameters.Num_csa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RefDataGeracaoMes_csa() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.RefDataGeracaoMes_csa, Parameters.RefDataGeracaoMes_csa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RefDataCalcDia_csa() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.RefDataCalcDia_csa, Parameters.RefDataCalcDia_csa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RefDataCalcMes_csa() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.RefDataCalcMes_csa, Parameters.RefDataCalcMes_csa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Competencia_csa() As WhereParameter
				Get
					' Competencia_csa is bound as TinyInt, the same width as its Byte typed
					' property, so a compared value has to lie between 0 and 255.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Competencia_csa, Parameters.Competencia_csa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoVenc_csa() As WhereParameter
				Get
					' TipoVenc_csa is bound as VarChar of length 5, so the string compared here is
					' sized by that parameter definition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoVenc_csa, Parameters.TipoVenc_csa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PeriodoInadipIni_csa() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PeriodoInadipIni_csa, Parameters.PeriodoInadipIni_csa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_csa() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_csa, Parameters.UsrCad_csa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_csa() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_csa, Parameters.DataCad_csa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PeriodoInadipFim_csa() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PeriodoInadipFim_csa, Parameters.PeriodoInadipFim_csa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoFiltroInadip_csa() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoFiltroInadip_csa, Parameters.TipoFiltroInadip_csa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DiaExecProUau_csa() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DiaExecProUau_csa, Parameters.DiaExecProUau_csa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BuscarVendaQuitada_csa() As WhereParameter
				Get
					' BuscarVendaQuitada_csa is bound as Bit, so this condition compares a boolean
					' column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.BuscarVendaQuitada_csa, Parameters.BuscarVendaQuitada_csa, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Back-reference used to reach the outer clause's private _entity. A nested class may
			''' read its container's private members.
			''' </summary>
			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' The first read goes through TearOff and so adds one parameter to the query. Later reads
		''' return the cached object without adding another. The same pattern holds for every column
		''' property of this clause below.
		''' </summary>
		Public ReadOnly Property Num_csa() As WhereParameter 
			Get
				If _Num_csa_W Is Nothing Then
					_Num_csa_W = TearOff.Num_csa
				End If
				Return _Num_csa_W
			End Get
		End Property

		Public ReadOnly Property RefDataGeracaoMes_csa() As WhereParameter 
			Get
				If _RefDataGeracaoMes_csa_W Is Nothing Then
					_RefDataGeracaoMes_csa_W = TearOff.RefDataGeracaoMes_csa
				End If
				Return _RefDataGeracaoMes_csa_W
			End Get
		End Property

		Public ReadOnly Property RefDataCalcDia_csa() As WhereParameter 
			Get
				If _RefDataCalcDia_csa_W Is Nothing Then
					_RefDataCalcDia_csa_W = TearOff.RefDataCalcDia_csa
				End If
				Return _RefDataCalcDia_csa_W
			End Get
		End Property

		Public ReadOnly Property RefDataCalcMes_csa() As WhereParameter 
			Get
				If _RefDataCalcMes_csa_W Is Nothing Then
					_RefDataCalcMes_csa_W = TearOff.RefDataCalcMes_csa
				End If
				Return _RefDataCalcMes_csa_W
			End Get
		End Property

		Public ReadOnly Property Competencia_csa() As WhereParameter 
			Get
				If _Competencia_csa_W Is Nothing Then
					_Competencia_csa_W = TearOff.Competencia_csa
				End If
				Return _Competencia_csa_W
			End Get
		End Property

		Public ReadOnly Property TipoVenc_csa() As WhereParameter 
			Get
				If _TipoVenc_csa_W Is Nothing Then
					_TipoVenc_csa_W = TearOff.TipoVenc_csa
				End If
				Return _TipoVenc_csa_W
			End Get
		End Property

		Public ReadOnly Property PeriodoInadipIni_csa() As WhereParameter 
			Get
				If _PeriodoInadipIni_csa_W Is Nothing Then
					_PeriodoInadipIni_csa_W = TearOff.PeriodoInadipIni_csa
				End If
				Return _PeriodoInadipIni_csa_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_csa() As WhereParameter 
			Get
				If _UsrCad_csa_W Is Nothing Then
					_UsrCad_csa_W = TearOff.UsrCad_csa
				End If
				Return _UsrCad_csa_W
			End Get
		End Property

		Public ReadOnly Property DataCad_csa() As WhereParameter 
			Get
				If _DataCad_csa_W Is Nothing Then
					_DataCad_csa_W = TearOff.DataCad_csa
				End If
				Return _DataCad_csa_W
			End Get
		End Property

		Public ReadOnly Property PeriodoInadipFim_csa() As WhereParameter 
			Get
				If _PeriodoInadipFim_csa_W Is Nothing Then
					_PeriodoInadipFim_csa_W = TearOff.PeriodoInadipFim_csa
				End If
				Return _PeriodoInadipFim_csa_W
			End Get
		End Property

		Public ReadOnly Property TipoFiltroInadip_csa() As WhereParameter 
			Get
				If _TipoFiltroInadip_csa_W Is Nothing Then
					_TipoFiltroInadip_csa_W = TearOff.TipoFiltroInadip_csa
				End If
				Return _TipoFiltroInadip_csa_W
			End Get
		End Property

		Public ReadOnly Property DiaExecProUau_csa() As WhereParameter 
			Get
				If _DiaExecProUau_csa_W Is Nothing Then
					_DiaExecProUau_csa_W = TearOff.DiaExecProUau_csa
				End If
				Return _DiaExecProUau_csa_W
			End Get
		End Property

		Public ReadOnly Property BuscarVendaQuitada_csa() As WhereParameter 
			Get
				If _BuscarVendaQuitada_csa_W Is Nothing Then
					_BuscarVendaQuitada_csa_W = TearOff.BuscarVendaQuitada_csa
				End If
				Return _BuscarVendaQuitada_csa_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column. Nothing means that no parameter for that column has been
		''' registered through this clause since construction or since the last WhereClauseReset.
		''' </summary>
		Private _Num_csa_W As WhereParameter = Nothing
		Private _RefDataGeracaoMes_csa_W As WhereParameter = Nothing
		Private _RefDataCalcDia_csa_W As WhereParameter = Nothing
		Private _RefDataCalcMes_csa_W As WhereParameter = Nothing
		Private _Competencia_csa_W As WhereParameter = Nothing
		Private _TipoVenc_csa_W As WhereParameter = Nothing
		Private _PeriodoInadipIni_csa_W As WhereParameter = Nothing
		Private _UsrCad_csa_W As WhereParameter = Nothing
		Private _DataCad_csa_W As WhereParameter = Nothing
		Private _PeriodoInadipFim_csa_W As WhereParameter = Nothing
		Private _TipoFiltroInadip_csa_W As WhereParameter = Nothing
		Private _DiaExecProUau_csa_W As WhereParameter = Nothing
		Private _BuscarVendaQuitada_csa_W As WhereParameter = Nothing

		''' <summary>
		''' WhereClauseReset() erases previous Where clause information.
		''' </summary>
		Public Sub WhereClauseReset()
			
			' The slots are cleared together with the query's parameters below. If only the query
			' were flushed, these properties would keep returning parameters that had been dropped
			' from the query instead of registering new ones.
			_Num_csa_W = Nothing
			_RefDataGeracaoMes_csa_W = Nothing
			_RefDataCalcDia_csa_W = Nothing
			_RefDataCalcMes_csa_W = Nothing
			_Competencia_csa_W = Nothing
			_TipoVenc_csa_W = Nothing
			_PeriodoInadipIni_csa_W = Nothing
			_UsrCad_csa_W = Nothing
			_DataCad_csa_W = Nothing
			_PeriodoInadipFim_csa_W = Nothing
			_TipoFiltroInadip_csa_W = Nothing
			_DiaExecProUau_csa_W = Nothing
			_BuscarVendaQuitada_csa_W = Nothing
			' The query-level flush is the only step here that affects parameters added straight
			' through TearOff, because those have no cache slot in this clause.
			Me._entity.Query.FlushWhereParameters()
				
		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Use the Where property to programmatically build the where clause for your query
	''' without having to resort to inline string/hardcoded column names.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			' There is one WhereClause per entity instance, created on first access, so its cached
			' parameters persist across calls until WhereClauseReset.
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
    ''' Follows the same shape as WhereClause but builds AggregateParameter objects. These are added
    ''' with AddAggregateParameter and are given neither an operand nor the QuerySource table name.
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

		''' <summary>
		''' Each read adds a new aggregate parameter to the query with no existing-entry check. The
		''' AggregateClause properties are what keep it to one per column, by caching the first
		''' result.
		''' </summary>
		<ComVisible(false)>Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	    Public ReadOnly Property Num_csa() As AggregateParameter
			Get
				' The local named where holds an AggregateParameter built from the column constant
				' and the column's Parameters entry. Unlike the where tear-off, no table name is
				' passed when it is registered.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_csa, Parameters.Num_csa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
		    End Get
		End Property

	    Public ReadOnly Property RefDataGeracaoMes_csa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RefDataGeracaoMes_csa, Parameters.RefDataGeracaoMes_csa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
		    End Get
		End Property

	    Public ReadOnly Property RefDataCalcDia_csa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RefDataCalcDia_csa, Parameters.RefDataCalcDia_csa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
		    End Get
		End Property

	    Public ReadOnly Property RefDataCalcMes_csa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RefDataCalcMes_csa, Parameters.RefDataCalcMes_csa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
		    End Get
		End Property

	    Public ReadOnly Property Competencia_csa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Competencia_csa, Parameters.Competencia_csa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
		    End Get
		End Property

	    Public ReadOnly Property TipoVenc_csa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoVenc_csa, Parameters.TipoVenc_csa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
		    End Get
		End Property

	    Public ReadOnly Property PeriodoInadipIni_csa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PeriodoInadipIni_csa, Parameters.PeriodoInadipIni_csa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
		    End Get
		End Property

	    Public ReadOnly Property UsrCad_csa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_csa, Parameters.UsrCad_csa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
		    End Get
		End Property

	    Public ReadOnly Property DataCad_csa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_csa, Parameters.DataCad_csa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
		    End Get
		End Property

	    Public ReadOnly Property PeriodoInadipFim_csa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PeriodoInadipFim_csa, Parameters.PeriodoInadipFim_csa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
		    End Get
		End Property

	    Public ReadOnly Property TipoFiltroInadip_csa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoFiltroInadip_csa, Parameters.TipoFiltroInadip_csa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
		    End Get
		End Property

	    Public ReadOnly Property DiaExecProUau_csa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DiaExecProUau_csa, Parameters.DiaExecProUau_csa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
		    End Get
		End Property

	    Public ReadOnly Property BuscarVendaQuitada_csa() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BuscarVendaQuitada_csa, Parameters.BuscarVendaQuitada_csa)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
		    End Get
		End Property


			Private _clause as AggregateClause
		End Class
		
		''' <summary>
		''' Cached like the where properties: the first read registers through TearOff and later
		''' reads return the slot until AggregateClauseReset clears it.
		''' </summary>
		Public ReadOnly Property Num_csa() As AggregateParameter 
			Get
				If _Num_csa_W Is Nothing Then
					_Num_csa_W = TearOff.Num_csa
				End If
				Return _Num_csa_W
			End Get
		End Property

		Public ReadOnly Property RefDataGeracaoMes_csa() As AggregateParameter 
			Get
				If _RefDataGeracaoMes_csa_W Is Nothing Then
					_RefDataGeracaoMes_csa_W = TearOff.RefDataGeracaoMes_csa
				End If
				Return _RefDataGeracaoMes_csa_W
			End Get
		End Property

		Public ReadOnly Property RefDataCalcDia_csa() As AggregateParameter 
			Get
				If _RefDataCalcDia_csa_W Is Nothing Then
					_RefDataCalcDia_csa_W = TearOff.RefDataCalcDia_csa
				End If
				Return _RefDataCalcDia_csa_W
			End Get
		End Property

		Public ReadOnly Property RefDataCalcMes_csa() As AggregateParameter 
			Get
				If _RefDataCalcMes_csa_W Is Nothing Then
					_RefDataCalcMes_csa_W = TearOff.RefDataCalcMes_csa
				End If
				Return _RefDataCalcMes_csa_W
			End Get
		End Property

		Public ReadOnly Property Competencia_csa() As AggregateParameter 
			Get
				If _Competencia_csa_W Is Nothing Then
					_Competencia_csa_W = TearOff.Competencia_csa
				End If
				Return _Competencia_csa_W
			End Get
		End Property

		Public ReadOnly Property TipoVenc_csa() As AggregateParameter 
			Get
				If _TipoVenc_csa_W Is Nothing Then
					_TipoVenc_csa_W = TearOff.TipoVenc_csa
				End If
				Return _TipoVenc_csa_W
			End Get
		End Property

		Public ReadOnly Property PeriodoInadipIni_csa() As AggregateParameter 
			Get
				If _PeriodoInadipIni_csa_W Is Nothing Then
					_PeriodoInadipIni_csa_W = TearOff.PeriodoInadipIni_csa
				End If
				Return _PeriodoInadipIni_csa_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_csa() As AggregateParameter 
			Get
				If _UsrCad_csa_W Is Nothing Then
					_UsrCad_csa_W = TearOff.UsrCad_csa
				End If
				Return _UsrCad_csa_W
			End Get
		End Property

		Public ReadOnly Property DataCad_csa() As AggregateParameter 
			Get
				If _DataCad_csa_W Is Nothing Then
					_DataCad_csa_W = TearOff.DataCad_csa
				End If
				Return _DataCad_csa_W
			End Get
		End Property

		Public ReadOnly Property PeriodoInadipFim_csa() As AggregateParameter 
			Get
				If _PeriodoInadipFim_csa_W Is Nothing Then
					_PeriodoInadipFim_csa_W = TearOff.PeriodoInadipFim_csa
				End If
				Return _PeriodoInadipFim_csa_W
			End Get
		End Property

		Public ReadOnly Property TipoFiltroInadip_csa() As AggregateParameter 
			Get
				If _TipoFiltroInadip_csa_W Is Nothing Then
					_TipoFiltroInadip_csa_W = TearOff.TipoFiltroInadip_csa
				End If
				Return _TipoFiltroInadip_csa_W
			End Get
		End Property

		Public ReadOnly Property DiaExecProUau_csa() As AggregateParameter 
			Get
				If _DiaExecProUau_csa_W Is Nothing Then
					_DiaExecProUau_csa_W = TearOff.DiaExecProUau_csa
				End If
				Return _DiaExecProUau_csa_W
			End Get
		End Property

		Public ReadOnly Property BuscarVendaQuitada_csa() As AggregateParameter 
			Get
				If _BuscarVendaQuitada_csa_W Is Nothing Then
					_BuscarVendaQuitada_csa_W = TearOff.BuscarVendaQuitada_csa
				End If
				Return _BuscarVendaQuitada_csa_W
			End Get
		End Property

		''' <summary>
		''' Aggregate cache slots, one per column. Nothing means the column has no aggregate
		''' registered through this clause since construction or the last reset.
		''' </summary>
		Private _Num_csa_W As AggregateParameter = Nothing
		Private _RefDataGeracaoMes_csa_W As AggregateParameter = Nothing
		Private _RefDataCalcDia_csa_W As AggregateParameter = Nothing
		Private _RefDataCalcMes_csa_W As AggregateParameter = Nothing
		Private _Competencia_csa_W As AggregateParameter = Nothing
		Private _TipoVenc_csa_W As AggregateParameter = Nothing
		Private _PeriodoInadipIni_csa_W As AggregateParameter = Nothing
		Private _UsrCad_csa_W As AggregateParameter = Nothing
		Private _DataCad_csa_W As AggregateParameter = Nothing
		Private _PeriodoInadipFim_csa_W As AggregateParameter = Nothing
		Private _TipoFiltroInadip_csa_W As AggregateParameter = Nothing
		Private _DiaExecProUau_csa_W As AggregateParameter = Nothing
		Private _BuscarVendaQuitada_csa_W As AggregateParameter = Nothing

		''' <summary>
		''' AggregateClauseReset() erases previous Aggregate clause information.
		''' </summary>
		Public Sub AggregateClauseReset()

		' Same two-step reset as the where clause. Clearing the slots makes the next property read
		' register a fresh aggregate; without it, the properties would return aggregates that the
		' flush below has removed from the query.
		_Num_csa_W = Nothing
		_RefDataGeracaoMes_csa_W = Nothing
		_RefDataCalcDia_csa_W = Nothing
		_RefDataCalcMes_csa_W = Nothing
		_Competencia_csa_W = Nothing
		_TipoVenc_csa_W = Nothing
		_PeriodoInadipIni_csa_W = Nothing
		_UsrCad_csa_W = Nothing
		_DataCad_csa_W = Nothing
		_PeriodoInadipFim_csa_W = Nothing
		_TipoFiltroInadip_csa_W = Nothing
		_DiaExecProUau_csa_W = Nothing
		_BuscarVendaQuitada_csa_W = Nothing
			' Flushes at query level, which also covers aggregates added directly through TearOff
			' that have no slot here.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' One AggregateClause per entity, created on first access and kept, so cached
			' aggregates survive between calls.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property
	
	Private _aggregateClause As AggregateClause = Nothing
#End Region	

	''' <summary>
	''' Builds a parameterized INSERT over every parameter that CreateParameters appends. The column
	''' list is derived from the parameter names, so the names defined in Parameters decide which
	''' columns are written, Num_csa included.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim sbColNames As StringBuilder = New StringBuilder()
		Dim sbParams As StringBuilder = New StringBuilder()

		' The command is plain text; the SQL is assembled below rather than naming a stored
		' procedure.
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		Dim param As UAUADODB.Parameter
		' For each parameter, for example @Num_csa, the loop appends [Num_csa], to the column list
		' and ?, to the value list. ADO binds ? markers by position, so values follow the order of
		' the Parameters collection.
		For Each param In cmd.Parameters
			sbColNames.Append("[")
			sbColNames.Append(param.Name.Replace("@", ""))
			sbColNames.Append("],")
			sbParams.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each list. With the 13 parameters
		' the text becomes INSERT INTO [ConfigSeguroAuto] ([Num_csa],...,[BuscarVendaQuitada_csa])
		' VALUES (?,...,?) with 13 markers. An empty parameter collection would make Length - 1
		' equal -1 and ToString would throw.
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, _
			sbColNames.ToString(0, sbColNames.Length - 1), _
			sbParams.ToString(0, sbParams.Length - 1))
		
		return cmd
	End Function
	
	''' <summary>
	''' Uses the same 13 parameters as the insert, appended in the same order. The SQL text comes
	''' from the base GetSQLUpdate, which receives that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command    
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	End Function	
	
	''' <summary>
	''' Binds only the Num_csa parameter, the single field GetPrimaryKeyFields lists. It deletes by
	''' the key condition that GetWherePrimaryKey supplies.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sb As StringBuilder = new StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Num_csa)	
		' The text built by CriaDeclaracaoParametros from the command's parameters becomes the
		' start of CommandText, and the DELETE is appended after it with +=. The parameter must
		' therefore be appended before this call.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		cmd.CommandText += "DELETE FROM [" + QuerySource + "] WHERE " + GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' Appends one parameter per column in a fixed order shared by the insert and update commands.
	''' The INSERT column list and its ? markers come from this order, so a column added or removed
	''' here changes both commands at once.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.Num_csa)
		cmd.Parameters.Append(Parameters.RefDataGeracaoMes_csa)
		cmd.Parameters.Append(Parameters.RefDataCalcDia_csa)
		cmd.Parameters.Append(Parameters.RefDataCalcMes_csa)
		cmd.Parameters.Append(Parameters.Competencia_csa)
		cmd.Parameters.Append(Parameters.TipoVenc_csa)
		cmd.Parameters.Append(Parameters.PeriodoInadipIni_csa)
		cmd.Parameters.Append(Parameters.UsrCad_csa)
		cmd.Parameters.Append(Parameters.DataCad_csa)
		cmd.Parameters.Append(Parameters.PeriodoInadipFim_csa)
		cmd.Parameters.Append(Parameters.TipoFiltroInadip_csa)
		cmd.Parameters.Append(Parameters.DiaExecProUau_csa)
		cmd.Parameters.Append(Parameters.BuscarVendaQuitada_csa)
	End Sub
	
    ''' <summary>
    ''' In VB, fields(0) declares a one-element array, so Num_csa is the sole key column returned.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
		Dim fields(0) As String
		fields(0) = "Num_csa"
		return fields
	End Function
    ''' <summary>
    ''' Moves the recordset cursor to the zero-based row Index by rewinding and stepping forward
    ''' with MoveNext, so the cost grows with the index. Out-of-range indexes are clamped at both
    ''' ends rather than rejected.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An index at or past RowCount steps RowCount - 1 times from the start, which leaves
        ' the cursor on the last row.
        If Index >= Me.RowCount Then
            MyBase.Rewind()
            ' With RowCount 0 the upper bound is -2, so the loop does not run and an empty
            ' recordset gets only the Rewind. Index 0 on an empty set takes this branch because 0
            ' >= 0.
            For i As Integer = 0 To Me.RowCount - 2
                MyBase.MoveNext()
            Next
            Return
        End If

        ' Zero and negative indexes both land on the first row after a plain Rewind, with no
        ' stepping.
        If Index <= 0 Then
            MyBase.Rewind()
            Return
        End If

        ' Example: Index 3 with RowCount 10. Rewind puts the cursor on row 0, then the loop runs
        ' for i = 0 to 2, three MoveNext calls, and the cursor ends on row 3.
        MyBase.Rewind()
        For i As Integer = 0 To Index - 1
            MyBase.MoveNext()
        Next

    End Sub

	''' <summary>
	''' Wraps one JoinParameter, the join stored in the entity's Joins list under an alias, and
	''' offers per-column join conditions on it. The cache slots live in this wrapper, while the
	''' conditions themselves live in the JoinParameter's JoinConditions dictionary.
	''' </summary>
	<ComVisible(false)>Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

        ''' <summary>
        ''' The tear-off is built from the JoinParameter rather than from this clause, so it reads
        ''' and writes the shared JoinConditions dictionary directly.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

		''' <summary>
		''' Unlike the where and aggregate tear-offs, each property first looks up its column name
		''' in JoinConditions and returns the stored condition if present. Repeated reads, even
		''' through a second JoinClause on the same JoinParameter, therefore give back one condition
		''' per column.
		''' </summary>
		<ComVisible(false)>Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_csa() As JoinCondition
				Get
					Dim where As JoinCondition
					' The lookup key is the bare column name. AddJoinCondition in the outer class
					' also produces this bare name when called without a FromJoinClause, so both
					' paths can find each other's condition.
					If Me._clause.JoinConditions.ContainsKey("Num_csa") Then
						where = Me._clause.JoinConditions.Item("Num_csa")
						Return where
					End If

					' A new condition uses the Equal operand and names its table with the literal
					' "ConfigSeguroAuto", which matches the QuerySource set in the constructor.
					' The remaining arguments are fixed as an empty string, False and Nothing.
					where = New JoinCondition("Num_csa", Parameters.Num_csa, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSeguroAuto")
				
					Me._clause.AddJoinCondition(where)

					return where
				End Get
			End Property

			Public ReadOnly Property RefDataGeracaoMes_csa() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("RefDataGeracaoMes_csa") Then
						where = Me._clause.JoinConditions.Item("RefDataGeracaoMes_csa")
						Return where
					End If

					where = New JoinCondition("RefDataGeracaoMes_csa", Parameters.RefDataGeracaoMes_csa, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSeguroAuto")
				
					Me._clause.AddJoinCondition(where)

					return where
				End Get
			End Property

			Public ReadOnly Property RefDataCalcDia_csa() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("RefDataCalcDia_csa") Then
						where = Me._clause.JoinConditions.Item("RefDataCalcDia_csa")
						Return where
					End If

					where = New JoinCondition("RefDataCalcDia_csa", Parameters.RefDataCalcDia_csa, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSeguroAuto")
				
					Me._clause.AddJoinCondition(where)

					return where
				End Get
			End Property

			Public ReadOnly Property RefDataCalcMes_csa() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("RefDataCalcMes_csa") Then
						where = Me._clause.JoinConditions.Item("RefDataCalcMes_csa")
						Return where
					End If

					where = New JoinCondition("RefDataCalcMes_csa", Parameters.RefDataCalcMes_csa, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSeguroAuto")
				
					Me._clause.AddJoinCondition(where)

					return where
				End Get
			End Property

			Public ReadOnly Property Competencia_csa() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Competencia_csa") Then
						where = Me._clause.JoinConditions.Item("Competencia_csa")
						Return where
					End If

					where = New JoinCondition("Competencia_csa", Parameters.Competencia_csa, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSeguroAuto")
				
					Me._clause.AddJoinCondition(where)

					return where
				End Get
			End Property

			Public ReadOnly Property TipoVenc_csa() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("TipoVenc_csa") Then
						where = Me._clause.JoinConditions.Item("TipoVenc_csa")
						Return where
					End If

					where = New JoinCondition("TipoVenc_csa", Parameters.TipoVenc_csa, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSeguroAuto")
				
					Me._clause.AddJoinCondition(where)

					return where
				End Get
			End Property

			Public ReadOnly Property PeriodoInadipIni_csa() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("PeriodoInadipIni_csa") Then
						where = Me._clause.JoinConditions.Item("PeriodoInadipIni_csa")
						Return where
					End If

					where = New JoinCondition("PeriodoInadipIni_csa", Parameters.PeriodoInadipIni_csa, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSeguroAuto")
				
					Me._clause.AddJoinCondition(where)

					return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_csa() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("UsrCad_csa") Then
						where = Me._clause.JoinConditions.Item("UsrCad_csa")
						Return where
					End If

					where = New JoinCondition("UsrCad_csa", Parameters.UsrCad_csa, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSeguroAuto")
				
					Me._clause.AddJoinCondition(where)

					return where
				End Get
			End Property

			Public ReadOnly Property DataCad_csa() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DataCad_csa") Then
						where = Me._clause.JoinConditions.Item("DataCad_csa")
						Return where
					End If

					where = New JoinCondition("DataCad_csa", Parameters.DataCad_csa, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSeguroAuto")
				
					Me._clause.AddJoinCondition(where)

					return where
				End Get
			End Property

			Public ReadOnly Property PeriodoInadipFim_csa() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("PeriodoInadipFim_csa") Then
						where = Me._clause.JoinConditions.Item("PeriodoInadipFim_csa")
						Return where
					End If

					where = New JoinCondition("PeriodoInadipFim_csa", Parameters.PeriodoInadipFim_csa, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSeguroAuto")
				
					Me._clause.AddJoinCondition(where)

					return where
				End Get
			End Property

			Public ReadOnly Property TipoFiltroInadip_csa() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("TipoFiltroInadip_csa") Then
						where = Me._clause.JoinConditions.Item("TipoFiltroInadip_csa")
						Return where
					End If

					where = New JoinCondition("TipoFiltroInadip_csa", Parameters.TipoFiltroInadip_csa, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSeguroAuto")
				
					Me._clause.AddJoinCondition(where)

					return where
				End Get
			End Property

			Public ReadOnly Property DiaExecProUau_csa() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("DiaExecProUau_csa") Then
						where = Me._clause.JoinConditions.Item("DiaExecProUau_csa")
						Return where
					End If

					where = New JoinCondition("DiaExecProUau_csa", Parameters.DiaExecProUau_csa, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSeguroAuto")
				
					Me._clause.AddJoinCondition(where)

					return where
				End Get
			End Property

			Public ReadOnly Property BuscarVendaQuitada_csa() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("BuscarVendaQuitada_csa") Then
						where = Me._clause.JoinConditions.Item("BuscarVendaQuitada_csa")
						Return where
					End If

					where = New JoinCondition("BuscarVendaQuitada_csa", Parameters.BuscarVendaQuitada_csa, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSeguroAuto")
				
					Me._clause.AddJoinCondition(where)

					return where
				End Get
			End Property


			''' <summary>
			''' Reference to the join whose dictionary every property of this tear-off checks and
			''' fills.
			''' </summary>
			Private _clause as JoinParameter
		End Class
		
		''' <summary>
		''' Passes the column name straight to the JoinParameter; the name is not checked against
		''' ColumnNames here.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
		    Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

		''' <summary>
		''' Removes all result columns of the joined table at once; this class offers no way to
		''' remove just one.
		''' </summary>
		Public Sub ClearResultColumn()
		    Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

		''' <summary>
		''' Empties the dictionary and every cache slot together. Clearing only the dictionary would
		''' leave the cached properties returning conditions the join no longer holds. Clearing only
		''' the slots would let the tear-off hand back the old conditions it finds in the
		''' dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_csa_J = Nothing
			Me._RefDataGeracaoMes_csa_J = Nothing
			Me._RefDataCalcDia_csa_J = Nothing
			Me._RefDataCalcMes_csa_J = Nothing
			Me._Competencia_csa_J = Nothing
			Me._TipoVenc_csa_J = Nothing
			Me._PeriodoInadipIni_csa_J = Nothing
			Me._UsrCad_csa_J = Nothing
			Me._DataCad_csa_J = Nothing
			Me._PeriodoInadipFim_csa_J = Nothing
			Me._TipoFiltroInadip_csa_J = Nothing
			Me._DiaExecProUau_csa_J = Nothing
			Me._BuscarVendaQuitada_csa_J = Nothing
		End Sub

        ''' <summary>
        ''' Adds a condition keyed by column name, or returns the existing one; with a
        ''' FromJoinClause the name is qualified by that clause's alias. When the key already
        ''' exists, the stored condition is returned and the Operand argument is ignored, so a
        ''' condition first created with Equal stays Equal.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim ColumnName As String

			If FromJoinClause Is Nothing Then				
			    ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' Example: a FromJoinClause whose JoinedAlias is V, together with the @Num_csa
                ' parameter, gives the key [V].[Num_csa]. Without a FromJoinClause the key is
                ' Num_csa, the same key the TearOff properties use, so this method and the Num_csa
                ' property share one condition.
                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim Where As JoinCondition
			If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				Where = Me._joinparameter.JoinConditions(ColumnName)
			Else
                ' The table argument is Nothing here, whereas the tear-off passes
                ' "ConfigSeguroAuto". A condition created here and later found by the tear-off
                ' keeps Nothing.
                Where = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(Where)
            End If

			Return Where

		End Function
	
		''' <summary>
		''' Cached per wrapper: the first read goes through the tear-off's dictionary lookup and
		''' later reads return the slot. JoinsProxy builds a new JoinClause on each indexer call, so
		''' each new wrapper starts with empty slots and relies on that lookup.
		''' </summary>
		Public ReadOnly Property Num_csa() As JoinCondition 
			Get
				If _Num_csa_J Is Nothing Then
					_Num_csa_J = TearOff.Num_csa
				End If
				Return _Num_csa_J
			End Get
		End Property

		Public ReadOnly Property RefDataGeracaoMes_csa() As JoinCondition 
			Get
				If _RefDataGeracaoMes_csa_J Is Nothing Then
					_RefDataGeracaoMes_csa_J = TearOff.RefDataGeracaoMes_csa
				End If
				Return _RefDataGeracaoMes_csa_J
			End Get
		End Property

		Public ReadOnly Property RefDataCalcDia_csa() As JoinCondition 
			Get
				If _RefDataCalcDia_csa_J Is Nothing Then
					_RefDataCalcDia_csa_J = TearOff.RefDataCalcDia_csa
				End If
				Return _RefDataCalcDia_csa_J
			End Get
		End Property

		Public ReadOnly Property RefDataCalcMes_csa() As JoinCondition 
			Get
				If _RefDataCalcMes_csa_J Is Nothing Then
					_RefDataCalcMes_csa_J = TearOff.RefDataCalcMes_csa
				End If
				Return _RefDataCalcMes_csa_J
			End Get
		End Property

		Public ReadOnly Property Competencia_csa() As JoinCondition 
			Get
				If _Competencia_csa_J Is Nothing Then
					_Competencia_csa_J = TearOff.Competencia_csa
				End If
				Return _Competencia_csa_J
			End Get
		End Property

		Public ReadOnly Property TipoVenc_csa() As JoinCondition 
			Get
				If _TipoVenc_csa_J Is Nothing Then
					_TipoVenc_csa_J = TearOff.TipoVenc_csa
				End If
				Return _TipoVenc_csa_J
			End Get
		End Property

		Public ReadOnly Property PeriodoInadipIni_csa() As JoinCondition 
			Get
				If _PeriodoInadipIni_csa_J Is Nothing Then
					_PeriodoInadipIni_csa_J = TearOff.PeriodoInadipIni_csa
				End If
				Return _PeriodoInadipIni_csa_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_csa() As JoinCondition 
			Get
				If _UsrCad_csa_J Is Nothing Then
					_UsrCad_csa_J = TearOff.UsrCad_csa
				End If
				Return _UsrCad_csa_J
			End Get
		End Property

		Public ReadOnly Property DataCad_csa() As JoinCondition 
			Get
				If _DataCad_csa_J Is Nothing Then
					_DataCad_csa_J = TearOff.DataCad_csa
				End If
				Return _DataCad_csa_J
			End Get
		End Property

		Public ReadOnly Property PeriodoInadipFim_csa() As JoinCondition 
			Get
				If _PeriodoInadipFim_csa_J Is Nothing Then
					_PeriodoInadipFim_csa_J = TearOff.PeriodoInadipFim_csa
				End If
				Return _PeriodoInadipFim_csa_J
			End Get
		End Property

		Public ReadOnly Property TipoFiltroInadip_csa() As JoinCondition 
			Get
				If _TipoFiltroInadip_csa_J Is Nothing Then
					_TipoFiltroInadip_csa_J = TearOff.TipoFiltroInadip_csa
				End If
				Return _TipoFiltroInadip_csa_J
			End Get
		End Property

		Public ReadOnly Property DiaExecProUau_csa() As JoinCondition 
			Get
				If _DiaExecProUau_csa_J Is Nothing Then
					_DiaExecProUau_csa_J = TearOff.DiaExecProUau_csa
				End If
				Return _DiaExecProUau_csa_J
			End Get
		End Property

		Public ReadOnly Property BuscarVendaQuitada_csa() As JoinCondition 
			Get
				If _BuscarVendaQuitada_csa_J Is Nothing Then
					_BuscarVendaQuitada_csa_J = TearOff.BuscarVendaQuitada_csa
				End If
				Return _BuscarVendaQuitada_csa_J
			End Get
		End Property

		''' <summary>
		''' Per-wrapper cache slots for the join conditions. ClearJoinConditions resets them
		''' together with the dictionary.
		''' </summary>
		Private _Num_csa_J As JoinCondition = Nothing
		Private _RefDataGeracaoMes_csa_J As JoinCondition = Nothing
		Private _RefDataCalcDia_csa_J As JoinCondition = Nothing
		Private _RefDataCalcMes_csa_J As JoinCondition = Nothing
		Private _Competencia_csa_J As JoinCondition = Nothing
		Private _TipoVenc_csa_J As JoinCondition = Nothing
		Private _PeriodoInadipIni_csa_J As JoinCondition = Nothing
		Private _UsrCad_csa_J As JoinCondition = Nothing
		Private _DataCad_csa_J As JoinCondition = Nothing
		Private _PeriodoInadipFim_csa_J As JoinCondition = Nothing
		Private _TipoFiltroInadip_csa_J As JoinCondition = Nothing
		Private _DiaExecProUau_csa_J As JoinCondition = Nothing
		Private _BuscarVendaQuitada_csa_J As JoinCondition = Nothing

		Private _joinparameter as JoinParameter
		Private _tearOff As TearOffJoinParameter 

	End Class

	''' <summary>
	''' Indexer over the joins list by alias. It returns Nothing for an alias the list does not
	''' contain, so callers must check the result before using it.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy : Inherits DynamicQuery.ListJoinsParameter
		Default ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' A new JoinClause is created on every access. Two reads of the same alias are
					' different wrapper objects over what MyBase.Item returns for that alias, and
					' each has its own cache slots.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					return Nothing
				End If
			End Get
		End Property

	End Class

	''' <summary>
	''' Created once per entity. On first access it is handed to the query, so joins added later
	''' through this proxy land in the list the query was given.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				' SetJoins runs only inside the Nothing check, so the query receives this proxy
				' once per entity.
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

		Private _joins As JoinsProxy = Nothing	

#Region "Métodos Implementados"

    ''' <summary>
    ''' The single validation step used by AddNew, Insert and Alter. The Try with a bare Throw
    ''' rethrows the original exception unchanged.
    ''' </summary>
    Private Sub ValidaDados(objConfigSeguroAutoInfo As ConfigSeguroAutoInfo)
        Try
            Me.ValidaDadosNotNull(objConfigSeguroAutoInfo)
        Catch
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(Num_csa As Integer)
    End Sub
    ''' <summary>
    ''' Collects the name of every missing required column, each followed by a comma, and throws
    ''' once at the end so the caller sees all of them together. Only TipoVenc_csa, UsrCad_csa and
    ''' DataCad_csa are checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objConfigSeguroAutoInfo As ConfigSeguroAutoInfo)
        Dim CamposInvalidos As String = ""
        Try


            ' The string checks test for Nothing only, so an empty string passes validation.
            If objConfigSeguroAutoInfo.TipoVenc_csa Is Nothing Then
                CamposInvalidos += "TipoVenc_csa,"
            End If

            If objConfigSeguroAutoInfo.UsrCad_csa Is Nothing Then
                CamposInvalidos += "UsrCad_csa,"
            End If

            If objConfigSeguroAutoInfo.DataCad_csa = "#12:00:00 AM#" Then
                CamposInvalidos += "DataCad_csa,"
            End If
            ' With TipoVenc_csa and UsrCad_csa both Nothing, the exception receives
            ' "TipoVenc_csa,UsrCad_csa," as its second argument, trailing comma included, and an
            ' empty string as its first.
            If CamposInvalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", CamposInvalidos)
            End If
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fills a row of the entity's own recordset from the info object. When rows are loaded it
    ''' first searches by the info's key and reuses the matching row; otherwise it adds a new one.
    ''' Validation runs first, so an info missing required columns throws before any row is added or
    ''' changed.
    ''' </summary>
    Public Overloads Sub AddNew(objConfigSeguroAutoInfo As ConfigSeguroAutoInfo)

        Try
            'Valida se o objeto é válido para o processo.
            Me.ValidaDados(objConfigSeguroAutoInfo)
            ' An empty recordset skips the key lookup and always gets a new row.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objConfigSeguroAutoInfo)
                ' EOF after the lookup means no matching row was found, so a new one is appended.
                ' When the view is not at EOF, no row is added and the assignments below overwrite
                ' the current row in place.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            Me.Num_csa = objConfigSeguroAutoInfo.Num_csa
            Me.RefDataGeracaoMes_csa = objConfigSeguroAutoInfo.RefDataGeracaoMes_csa
            Me.RefDataCalcDia_csa = objConfigSeguroAutoInfo.RefDataCalcDia_csa
            Me.RefDataCalcMes_csa = objConfigSeguroAutoInfo.RefDataCalcMes_csa
            Me.Competencia_csa = objConfigSeguroAutoInfo.Competencia_csa
            Me.TipoVenc_csa = objConfigSeguroAutoInfo.TipoVenc_csa
            ' PeriodoInadipIni_csa, PeriodoInadipFim_csa and BuscarVendaQuitada_csa are copied as
            ' null when the info marks them null. Their typed properties are Int16 and Boolean,
            ' which cannot hold a null, so the null state is carried by SetColumnNull instead.
            If objConfigSeguroAutoInfo.IsColumnNull(objConfigSeguroAutoInfo.ColumnNames().PeriodoInadipIni_csa) Then
                Me.SetColumnNull(objConfigSeguroAutoInfo.ColumnNames().PeriodoInadipIni_csa)
            Else
                Me.PeriodoInadipIni_csa = objConfigSeguroAutoInfo.PeriodoInadipIni_csa
            End If

            ' UsrCad_csa, like TipoVenc_csa, has no null branch; ValidaDados has already rejected
            ' Nothing for both.
            Me.UsrCad_csa = objConfigSeguroAutoInfo.UsrCad_csa
            Me.DataCad_csa = objConfigSeguroAutoInfo.DataCad_csa
            If objConfigSeguroAutoInfo.IsColumnNull(objConfigSeguroAutoInfo.ColumnNames().PeriodoInadipFim_csa) Then
                Me.SetColumnNull(objConfigSeguroAutoInfo.ColumnNames().PeriodoInadipFim_csa)
            Else
                Me.PeriodoInadipFim_csa = objConfigSeguroAutoInfo.PeriodoInadipFim_csa
            End If

            ' TipoFiltroInadip_csa and DiaExecProUau_csa are copied as plain values, with no null
            ' branch and no validation.
            Me.TipoFiltroInadip_csa = objConfigSeguroAutoInfo.TipoFiltroInadip_csa
            Me.DiaExecProUau_csa = objConfigSeguroAutoInfo.DiaExecProUau_csa
            If objConfigSeguroAutoInfo.IsColumnNull(objConfigSeguroAutoInfo.ColumnNames().BuscarVendaQuitada_csa) Then
                Me.SetColumnNull(objConfigSeguroAutoInfo.ColumnNames().BuscarVendaQuitada_csa)
            Else
                Me.BuscarVendaQuitada_csa = objConfigSeguroAutoInfo.BuscarVendaQuitada_csa
            End If


        Catch
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Validates the info, then leaves the write to the base Insert, which receives the info object
    ''' itself. An invalid info throws ExceptionValoresInvalidos before the base is called.
    ''' </summary>
    Public Sub Insert(objConfigSeguroAutoInfo As ConfigSeguroAutoInfo)
        Try
            'Valida se o objeto é válido para o processo.
            Me.ValidaDados(objConfigSeguroAutoInfo)
            MyBase.Insert(objConfigSeguroAutoInfo)

        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: the checks run first, then MyBase.Alter receives the unchanged info.
    ''' </summary>
    Public Sub Alter(objConfigSeguroAutoInfo As ConfigSeguroAutoInfo)
        Try
            'Valida se o objeto é válido para o processo.
            Me.ValidaDados(objConfigSeguroAutoInfo)
            MyBase.Alter(objConfigSeguroAutoInfo)
        Catch
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Builds an info object that carries only the key and passes it to the info overload. Its
    ''' other fields keep their defaults; the local row lookup in that overload reads only Num_csa.
    ''' </summary>
    Public Sub Delete(Num_csa As Integer)
        Try

            'Valida se o objeto é válido para o processo.
            Me.ValidaDELETE(Num_csa)
            Dim objConfigSeguroAutoInfo As New ConfigSeguroAutoInfo()
            objConfigSeguroAutoInfo.Num_csa = Num_csa
            Me.Delete(objConfigSeguroAutoInfo)
        Catch
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Deletes through the base class, then removes the same row from the loaded recordset so the
    ''' local rows match without a reload. Only the info's Num_csa is used to locate that row.
    ''' </summary>
    Public Sub Delete(objConfigSeguroAutoInfo As ConfigSeguroAutoInfo)
        Dim Temp = New ConfigSeguroAuto()
        Try
            'Valida se o objeto é válido para o processo.
            Me.ValidaDELETE(objConfigSeguroAutoInfo.Num_csa)
            ' MyBase.Delete runs first; the local removal below happens only if it returns without
            ' throwing.
            MyBase.Delete(objConfigSeguroAutoInfo)
            ' With no rows loaded there is nothing to remove locally, so the lookup is skipped.
            If Me.RowCount <> 0 Then
                ' The lookup below moves the current row. Storing position and filter first and
                ' restoring them afterwards lets callers keep their place in the recordset.
                Me.ArmazenarPosicaoEFiltro()
                Dim objInfo As New ConfigSeguroAutoInfo()
                objInfo.Num_csa = objConfigSeguroAutoInfo.Num_csa

                Me.FindByPrimaryKey(objInfo)
                ' Not being at EOF means the row was found. adAffectCurrent limits both the delete
                ' and the accept to that one record.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' A new info object is built on each call, so two calls return two separate objects read from
    ''' whatever row is current at the time.
    ''' </summary>
    Public Function GetInfoData() As ConfigSeguroAutoInfo
        Dim objInfo As New ConfigSeguroAutoInfo()
        ' The fields are read unless the view is at BOF or EOF, as when no row is current. In
        ' that case the info object keeps its defaults.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objInfo.Num_csa = Num_csa
            objInfo.RefDataGeracaoMes_csa = RefDataGeracaoMes_csa
            objInfo.RefDataCalcDia_csa = RefDataCalcDia_csa
            objInfo.RefDataCalcMes_csa = RefDataCalcMes_csa
            objInfo.Competencia_csa = Competencia_csa
            objInfo.TipoVenc_csa = TipoVenc_csa
            ' Nullable columns are read only when they are not null, so a null column leaves the
            ' info's default and its typed getter is never called.
            If Not Me.IsColumnNull("PeriodoInadipIni_csa") Then
                objInfo.PeriodoInadipIni_csa = PeriodoInadipIni_csa
            End If

            objInfo.UsrCad_csa = UsrCad_csa
            objInfo.DataCad_csa = DataCad_csa
            If Not Me.IsColumnNull("PeriodoInadipFim_csa") Then
                objInfo.PeriodoInadipFim_csa = PeriodoInadipFim_csa
            End If

            objInfo.TipoFiltroInadip_csa = TipoFiltroInadip_csa
            objInfo.DiaExecProUau_csa = DiaExecProUau_csa
            If Not Me.IsColumnNull("BuscarVendaQuitada_csa") Then
                objInfo.BuscarVendaQuitada_csa = BuscarVendaQuitada_csa
            End If

        End If
        Return objInfo
    End Function

#End Region


#Region "Properties"
    ''' <summary>
    ''' Sets the table name that the SQL builders, LoadAll, LoadByPrimaryKey and the where
    ''' registrations all read from QuerySource.
    ''' </summary>
    Public Sub New()
		Me.QuerySource = "ConfigSeguroAuto"
    End Sub

    ''' <summary>
    ''' Defers entirely to the base. The info-taking AddNew calls MyBase.AddNew directly, not this
    ''' override.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Selects every row and column with no parameters; listParameters stays Nothing. The table
    ''' name is used here without brackets, and the constructor's value is a plain identifier. The
    ''' result is whatever LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim listParameters As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listParameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(Num_csa As Integer) As Boolean
        Dim listParameters As ListDictionary = New ListDictionary()
        Dim sql As String = ""
        listParameters.Add(_ConfigSeguroAuto.Parameters.Num_csa, Num_csa)
        ' The text built from the list becomes the start of sql, and the SELECT is appended after
        ' it, so the parameter must be in the list before this call.
        sql = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
        sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE "
        sql += MyBase.GetWherePrimaryKey()
        
        Return MyBase.LoadFromSql(sql, listParameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Creates the wrapper on first call and returns the same instance afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As ConfigSeguroAutoColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New ConfigSeguroAutoColumnNames()
        End If
        Return _columnNamesCOM
    End Function

    Private _columnNamesCOM As ConfigSeguroAutoColumnNames

    ''' <summary>
    ''' ColumnNames is marked ComVisible(False), so this ComClass exposes the same column-name
    ''' strings to COM clients through read-only properties.
    ''' </summary>
    <ComClass()> _
    Public Class ConfigSeguroAutoColumnNames

        Public ReadOnly Property Num_csa() As String
            Get
                Return ColumnNames.Num_csa
            End Get
        End Property

        Public ReadOnly Property RefDataGeracaoMes_csa() As String
            Get
                Return ColumnNames.RefDataGeracaoMes_csa
            End Get
        End Property

        Public ReadOnly Property RefDataCalcDia_csa() As String
            Get
                Return ColumnNames.RefDataCalcDia_csa
            End Get
        End Property

        Public ReadOnly Property RefDataCalcMes_csa() As String
            Get
                Return ColumnNames.RefDataCalcMes_csa
            End Get
        End Property

        Public ReadOnly Property Competencia_csa() As String
            Get
                Return ColumnNames.Competencia_csa
            End Get
        End Property

        Public ReadOnly Property TipoVenc_csa() As String
            Get
                Return ColumnNames.TipoVenc_csa
            End Get
        End Property

        Public ReadOnly Property PeriodoInadipIni_csa() As String
            Get
                Return ColumnNames.PeriodoInadipIni_csa
            End Get
        End Property

        Public ReadOnly Property UsrCad_csa() As String
            Get
                Return ColumnNames.UsrCad_csa
            End Get
        End Property

        Public ReadOnly Property DataCad_csa() As String
            Get
                Return ColumnNames.DataCad_csa
            End Get
        End Property

        Public ReadOnly Property PeriodoInadipFim_csa() As String
            Get
                Return ColumnNames.PeriodoInadipFim_csa
            End Get
        End Property

        Public ReadOnly Property TipoFiltroInadip_csa() As String
            Get
                Return ColumnNames.TipoFiltroInadip_csa
            End Get
        End Property

        Public ReadOnly Property DiaExecProUau_csa() As String
            Get
                Return ColumnNames.DiaExecProUau_csa
            End Get
        End Property

        Public ReadOnly Property BuscarVendaQuitada_csa() As String
            Get
                Return ColumnNames.BuscarVendaQuitada_csa
            End Get
        End Property

    End Class
''' <summary>
''' Column name constants used by the where and aggregate parameters. Each must equal its Parameters
''' name without the "@" prefix, because the insert derives column names from parameter names.
''' </summary>
<ComVisible(False)> _
Public Class ColumnNames
        
		Public Const Num_csa As String = "Num_csa"
		Public Const RefDataGeracaoMes_csa As String = "RefDataGeracaoMes_csa"
		Public Const RefDataCalcDia_csa As String = "RefDataCalcDia_csa"
		Public Const RefDataCalcMes_csa As String = "RefDataCalcMes_csa"
		Public Const Competencia_csa As String = "Competencia_csa"
		Public Const TipoVenc_csa As String = "TipoVenc_csa"
		Public Const PeriodoInadipIni_csa As String = "PeriodoInadipIni_csa"
		Public Const UsrCad_csa As String = "UsrCad_csa"
		Public Const DataCad_csa As String = "DataCad_csa"
		Public Const PeriodoInadipFim_csa As String = "PeriodoInadipFim_csa"
		Public Const TipoFiltroInadip_csa As String = "TipoFiltroInadip_csa"
		Public Const DiaExecProUau_csa As String = "DiaExecProUau_csa"
		Public Const BuscarVendaQuitada_csa As String = "BuscarVendaQuitada_csa"
	End Class
	
    ''' <summary>
    ''' Each property call runs CriaADODBAParameter again rather than returning a stored object.
    ''' Names carry the "@" prefix that GetInsertCommand and AddJoinCondition strip to recover the
    ''' column name, so each name must stay equal to "@" plus its ColumnNames constant.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters
		
		Public Shared ReadOnly Property Num_csa() As UAUADODB.Parameter
			Get
				' Size 0 is passed for fixed-size types; only the two VarChar parameters give a
				' length.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_csa", System.Data.SqlDbType.Int, 0)
			End Get
		End Property		
		
		Public Shared ReadOnly Property RefDataGeracaoMes_csa() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@RefDataGeracaoMes_csa", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property		
		
		Public Shared ReadOnly Property RefDataCalcDia_csa() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@RefDataCalcDia_csa", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property		
		
		Public Shared ReadOnly Property RefDataCalcMes_csa() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@RefDataCalcMes_csa", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property		
		
		Public Shared ReadOnly Property Competencia_csa() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Competencia_csa", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property		
		
		Public Shared ReadOnly Property TipoVenc_csa() As UAUADODB.Parameter
			Get
				' VarChar of length 5. The typed TipoVenc_csa property is a plain String, so
				' nothing in this class checks the length before binding.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoVenc_csa", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property		
		
		Public Shared ReadOnly Property PeriodoInadipIni_csa() As UAUADODB.Parameter
			Get
				' SmallInt maps to the Int16 typed property, so values must lie between -32768 and
				' 32767.
				Return UAUADODBUtil.CriaADODBAParameter("@PeriodoInadipIni_csa", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property		
		
		Public Shared ReadOnly Property UsrCad_csa() As UAUADODB.Parameter
			Get
				' VarChar of length 8 for UsrCad_csa, a String column that ValidaDadosNotNull
				' requires to be non-Nothing.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_csa", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property		
		
		Public Shared ReadOnly Property DataCad_csa() As UAUADODB.Parameter
			Get
				' DateTime for DataCad_csa, which is also one of the three columns
				' ValidaDadosNotNull checks.
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_csa", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property		
		
		Public Shared ReadOnly Property PeriodoInadipFim_csa() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PeriodoInadipFim_csa", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property		
		
		Public Shared ReadOnly Property TipoFiltroInadip_csa() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoFiltroInadip_csa", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property		
		
		Public Shared ReadOnly Property DiaExecProUau_csa() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DiaExecProUau_csa", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property		
		
		Public Shared ReadOnly Property BuscarVendaQuitada_csa() As UAUADODB.Parameter
			Get
				' Bit maps to the Boolean typed property. This column may be null, which AddNew
				' and GetInfoData handle through IsColumnNull.
				Return UAUADODBUtil.CriaADODBAParameter("@BuscarVendaQuitada_csa", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property		
		
	End Class
	
	''' <summary>
	''' One Field slot per column. Each typed property passes its slot, together with the column
	''' name, to the base GetField, and the result goes to the base getters and setters.
	''' </summary>
	Private fields As MyFields = new MyFields()
	
	''' <summary>
	''' A plain holder of one Field per column, with no logic of its own.
	''' </summary>
	Private Class MyFields
		Public Property Num_csa() As Field 
			Get
				Return _Num_csa
			End Get
			Set(ByVal Value As Field)
				_Num_csa = Value
			End Set
		End Property

		Public Property RefDataGeracaoMes_csa() As Field 
			Get
				Return _RefDataGeracaoMes_csa
			End Get
			Set(ByVal Value As Field)
				_RefDataGeracaoMes_csa = Value
			End Set
		End Property

		Public Property RefDataCalcDia_csa() As Field 
			Get
				Return _RefDataCalcDia_csa
			End Get
			Set(ByVal Value As Field)
				_RefDataCalcDia_csa = Value
			End Set
		End Property

		Public Property RefDataCalcMes_csa() As Field 
			Get
				Return _RefDataCalcMes_csa
			End Get
			Set(ByVal Value As Field)
				_RefDataCalcMes_csa = Value
			End Set
		End Property

		Public Property Competencia_csa() As Field 
			Get
				Return _Competencia_csa
			End Get
			Set(ByVal Value As Field)
				_Competencia_csa = Value
			End Set
		End Property

		Public Property TipoVenc_csa() As Field 
			Get
				Return _TipoVenc_csa
			End Get
			Set(ByVal Value As Field)
				_TipoVenc_csa = Value
			End Set
		End Property

		Public Property PeriodoInadipIni_csa() As Field 
			Get
				Return _PeriodoInadipIni_csa
			End Get
			Set(ByVal Value As Field)
				_PeriodoInadipIni_csa = Value
			End Set
		End Property

		Public Property UsrCad_csa() As Field 
			Get
				Return _UsrCad_csa
			End Get
			Set(ByVal Value As Field)
				_UsrCad_csa = Value
			End Set
		End Property

		Public Property DataCad_csa() As Field 
			Get
				Return _DataCad_csa
			End Get
			Set(ByVal Value As Field)
				_DataCad_csa = Value
			End Set
		End Property

		Public Property PeriodoInadipFim_csa() As Field 
			Get
				Return _PeriodoInadipFim_csa
			End Get
			Set(ByVal Value As Field)
				_PeriodoInadipFim_csa = Value
			End Set
		End Property

		Public Property TipoFiltroInadip_csa() As Field 
			Get
				Return _TipoFiltroInadip_csa
			End Get
			Set(ByVal Value As Field)
				_TipoFiltroInadip_csa = Value
			End Set
		End Property

		Public Property DiaExecProUau_csa() As Field 
			Get
				Return _DiaExecProUau_csa
			End Get
			Set(ByVal Value As Field)
				_DiaExecProUau_csa = Value
			End Set
		End Property

		Public Property BuscarVendaQuitada_csa() As Field 
			Get
				Return _BuscarVendaQuitada_csa
			End Get
			Set(ByVal Value As Field)
				_BuscarVendaQuitada_csa = Value
			End Set
		End Property


      Private _Num_csa As Field
      Private _RefDataGeracaoMes_csa As Field
      Private _RefDataCalcDia_csa As Field
      Private _RefDataCalcMes_csa As Field
      Private _Competencia_csa As Field
      Private _TipoVenc_csa As Field
      Private _PeriodoInadipIni_csa As Field
      Private _UsrCad_csa As Field
      Private _DataCad_csa As Field
      Private _PeriodoInadipFim_csa As Field
      Private _TipoFiltroInadip_csa As Field
      Private _DiaExecProUau_csa As Field
      Private _BuscarVendaQuitada_csa As Field
    End Class

	''' <summary>
	''' Reads and writes Num_csa on the current row as an Integer through the base class. s_Num_csa
	''' offers the same column as a string with null support.
	''' </summary>
	Public Overridable Property Num_csa() As Integer 
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_csa, "Num_csa"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_csa, "Num_csa"), Value)
		End Set
	End Property

	''' <summary>
	''' TinyInt columns surface as Byte, matching the parameter type declared in Parameters; the
	''' other Byte properties follow the same pattern.
	''' </summary>
	Public Overridable Property RefDataGeracaoMes_csa() As Byte 
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.RefDataGeracaoMes_csa, "RefDataGeracaoMes_csa"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.RefDataGeracaoMes_csa, "RefDataGeracaoMes_csa"), Value)
		End Set
	End Property

	Public Overridable Property RefDataCalcDia_csa() As Byte 
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.RefDataCalcDia_csa, "RefDataCalcDia_csa"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.RefDataCalcDia_csa, "RefDataCalcDia_csa"), Value)
		End Set
	End Property

	Public Overridable Property RefDataCalcMes_csa() As Byte 
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.RefDataCalcMes_csa, "RefDataCalcMes_csa"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.RefDataCalcMes_csa, "RefDataCalcMes_csa"), Value)
		End Set
	End Property

	Public Overridable Property Competencia_csa() As Byte 
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Competencia_csa, "Competencia_csa"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Competencia_csa, "Competencia_csa"), Value)
		End Set
	End Property

	Public Overridable Property TipoVenc_csa() As String 
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.TipoVenc_csa, "TipoVenc_csa"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.TipoVenc_csa, "TipoVenc_csa"), Value)
		End Set
	End Property

	''' <summary>
	''' SmallInt surfaces as Int16. This column can be null, so AddNew and GetInfoData test
	''' IsColumnNull around it instead of relying on this getter.
	''' </summary>
	Public Overridable Property PeriodoInadipIni_csa() As Int16 
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.PeriodoInadipIni_csa, "PeriodoInadipIni_csa"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.PeriodoInadipIni_csa, "PeriodoInadipIni_csa"), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_csa() As String 
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_csa, "UsrCad_csa"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_csa, "UsrCad_csa"), Value)
		End Set
	End Property

	''' <summary>
	''' DataCad_csa surfaces as DateTime through GetDateTime and SetDateTime on the current row.
	''' </summary>
	Public Overridable Property DataCad_csa() As DateTime 
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_csa, "DataCad_csa"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_csa, "DataCad_csa"), Value)
		End Set
	End Property

	Public Overridable Property PeriodoInadipFim_csa() As Int16 
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.PeriodoInadipFim_csa, "PeriodoInadipFim_csa"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.PeriodoInadipFim_csa, "PeriodoInadipFim_csa"), Value)
		End Set
	End Property

	Public Overridable Property TipoFiltroInadip_csa() As Byte 
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoFiltroInadip_csa, "TipoFiltroInadip_csa"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoFiltroInadip_csa, "TipoFiltroInadip_csa"), Value)
		End Set
	End Property

	Public Overridable Property DiaExecProUau_csa() As Byte 
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.DiaExecProUau_csa, "DiaExecProUau_csa"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.DiaExecProUau_csa, "DiaExecProUau_csa"), Value)
		End Set
	End Property

	''' <summary>
	''' Bit surfaces as Boolean. A null in this column is tracked only by the column's null state,
	''' not by this property's value.
	''' </summary>
	Public Overridable Property BuscarVendaQuitada_csa() As Boolean 
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.BuscarVendaQuitada_csa, "BuscarVendaQuitada_csa"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(Me.fields.BuscarVendaQuitada_csa, "BuscarVendaQuitada_csa"), Value)
		End Set
	End Property


	''' <summary>
	''' String view of Num_csa: a null column reads as String.Empty, and assigning String.Empty
	''' stores null, so empty text never reaches the numeric conversion. Any other text goes through
	''' SetIntegerAsString and then the typed setter.
	''' </summary>
	Public Overridable Property s_Num_csa() As String
		Get
			If MyBase.IsColumnNull("Num_csa") Then Return String.Empty
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_csa, "Num_csa"))
		End Get
		Set(ByVal Value As String)
			' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
			' here also stores null.
			If String.Empty = Value Then
				MyBase.SetColumnNull("Num_csa")
			Else
				Me.Num_csa = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_RefDataGeracaoMes_csa() As String
		Get
			If MyBase.IsColumnNull("RefDataGeracaoMes_csa") Then Return String.Empty
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.RefDataGeracaoMes_csa, "RefDataGeracaoMes_csa"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("RefDataGeracaoMes_csa")
			Else
				Me.RefDataGeracaoMes_csa = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_RefDataCalcDia_csa() As String
		Get
			If MyBase.IsColumnNull("RefDataCalcDia_csa") Then Return String.Empty
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.RefDataCalcDia_csa, "RefDataCalcDia_csa"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("RefDataCalcDia_csa")
			Else
				Me.RefDataCalcDia_csa = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_RefDataCalcMes_csa() As String
		Get
			If MyBase.IsColumnNull("RefDataCalcMes_csa") Then Return String.Empty
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.RefDataCalcMes_csa, "RefDataCalcMes_csa"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("RefDataCalcMes_csa")
			Else
				Me.RefDataCalcMes_csa = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Competencia_csa() As String
		Get
			If MyBase.IsColumnNull("Competencia_csa") Then Return String.Empty
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Competencia_csa, "Competencia_csa"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Competencia_csa")
			Else
				Me.Competencia_csa = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For this string column, the s_ form stores an empty string as null, whereas the typed
	''' TipoVenc_csa setter passes it on to SetString.
	''' </summary>
	Public Overridable Property s_TipoVenc_csa() As String
		Get
			If MyBase.IsColumnNull("TipoVenc_csa") Then Return String.Empty
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoVenc_csa, "TipoVenc_csa"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("TipoVenc_csa")
			Else
				Me.TipoVenc_csa = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_PeriodoInadipIni_csa() As String
		Get
			If MyBase.IsColumnNull("PeriodoInadipIni_csa") Then Return String.Empty
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.PeriodoInadipIni_csa, "PeriodoInadipIni_csa"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("PeriodoInadipIni_csa")
			Else
				Me.PeriodoInadipIni_csa = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_csa() As String
		Get
			If MyBase.IsColumnNull("UsrCad_csa") Then Return String.Empty
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_csa, "UsrCad_csa"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("UsrCad_csa")
			Else
				Me.UsrCad_csa = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Non-empty text is converted by SetDateTimeAsString before reaching the typed setter; a null
	''' column reads back as String.Empty.
	''' </summary>
	Public Overridable Property s_DataCad_csa() As String
		Get
			If MyBase.IsColumnNull("DataCad_csa") Then Return String.Empty
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_csa, "DataCad_csa"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataCad_csa")
			Else
				Me.DataCad_csa = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_PeriodoInadipFim_csa() As String
		Get
			If MyBase.IsColumnNull("PeriodoInadipFim_csa") Then Return String.Empty
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.PeriodoInadipFim_csa, "PeriodoInadipFim_csa"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("PeriodoInadipFim_csa")
			Else
				Me.PeriodoInadipFim_csa = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoFiltroInadip_csa() As String
		Get
			If MyBase.IsColumnNull("TipoFiltroInadip_csa") Then Return String.Empty
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoFiltroInadip_csa, "TipoFiltroInadip_csa"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("TipoFiltroInadip_csa")
			Else
				Me.TipoFiltroInadip_csa = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DiaExecProUau_csa() As String
		Get
			If MyBase.IsColumnNull("DiaExecProUau_csa") Then Return String.Empty
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.DiaExecProUau_csa, "DiaExecProUau_csa"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DiaExecProUau_csa")
			Else
				Me.DiaExecProUau_csa = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Boolean string form: a null column reads as String.Empty, and other text is converted by
	''' SetBooleanAsString before reaching the typed setter.
	''' </summary>
	Public Overridable Property s_BuscarVendaQuitada_csa() As String
		Get
			If MyBase.IsColumnNull("BuscarVendaQuitada_csa") Then Return String.Empty
			Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.BuscarVendaQuitada_csa, "BuscarVendaQuitada_csa"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("BuscarVendaQuitada_csa")
			Else
				Me.BuscarVendaQuitada_csa = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property
#End Region

End Class
