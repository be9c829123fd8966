' Maps the AqFerias table onto a SqlClientEntity row set: typed and string properties read and
' write columns of the current row, and nested clause classes let callers build WHERE, aggregate
' and join conditions that end up on the base Query. Each clause class hands out one cached
' parameter per column, so repeated reads return the same object until the matching reset or clear
' empties the cache. The Parameters class builds the ADODB parameters named after the columns, and
' these feed the INSERT, UPDATE and DELETE commands and the primary-key load. The info-based
' AddNew, Insert, Alter and Delete validate required dates before delegating to the base class,
' and Delete also removes the matching row from the loaded set.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Cannot be instantiated directly. The constructor fixes QuerySource, which all the table-level
''' SQL text built below reads as the table name.
''' </summary>
Public MustInherit Class _AqFerias
Inherits SqlClientEntity

	Public Sub New()
		' QuerySource is put into the LoadAll, LoadByPrimaryKey, INSERT and DELETE text and is
		' passed as the source name of every where filter, so changing it here retargets all of
		' them together.
		Me.QuerySource = "AqFerias"
	End Sub

#Region "Where Clause"
''' <summary>
''' Builds equality filters on this entity's Query. The column properties of this class cache what
''' they return, and TearOff is the part that actually creates each WhereParameter and registers it.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class WhereClause

#Region "TearOff's"
''' <summary>
''' Every property read here creates a new WhereParameter with the Equal operand and adds it to the
''' owning entity's Query. Reading the same property twice therefore registers two filters on that
''' column; the cached properties of the outer WhereClause are what keep this to one.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public class TearOffWhereParameter

    ''' <summary>
    ''' Stores the owning WhereClause. Being nested inside it, this class can reach the clause's
    ''' private _entity and, through it, the shared Query.
    ''' </summary>
    Public Sub New(ByVal clause As WhereClause)
        Me._clause = clause
    End Sub
	
	
		Public ReadOnly Property NumCapRH_AqF() As WhereParameter
			Get
				' The column name comes from the ColumnNames constant and the value slot from
				' Parameters, which calls CriaADODBAParameter on every read, so each filter is
				' given the parameter that this call produced.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_AqF, Parameters.NumCapRH_AqF, WhereParameter.Operand.Equal)
				' The filter is registered under QuerySource as its source name. Once added, it
				' stays on the Query until WhereClauseReset flushes the where parameters.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAnoAq_AqF() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAnoAq_AqF, Parameters.DataAnoAq_AqF, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataIni_AqF() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataIni_AqF, Parameters.DataIni_AqF, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataFim_AqF() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFim_AqF, Parameters.DataFim_AqF, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeDiasPend_AqF() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeDiasPend_AqF, Parameters.QtdeDiasPend_AqF, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_AqF() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_AqF, Parameters.Anexos_AqF, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PagarAbono_AqF() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.PagarAbono_AqF, Parameters.PagarAbono_AqF, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AntecipaDecTerc_AqF() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.AntecipaDecTerc_AqF, Parameters.AntecipaDecTerc_AqF, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AbonoAntesDepois_AqF() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.AbonoAntesDepois_AqF, Parameters.AbonoAntesDepois_AqF, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AbonoIntegral_AqF() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.AbonoIntegral_AqF, Parameters.AbonoIntegral_AqF, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeDiasTotal_AqF() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeDiasTotal_AqF, Parameters.QtdeDiasTotal_AqF, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_AqF() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_AqF, Parameters.DataCad_AqF, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_AqF() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_AqF, Parameters.UsrCad_AqF, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_AqF() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_AqF, Parameters.DataAlt_AqF, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_AqF() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_AqF, Parameters.UsrAlt_AqF, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


    ''' <summary>
    ''' The owning clause. It is used only to reach the entity whose Query collects the filters.
    ''' </summary>
    Private _clause as WhereClause
End Class
#End Region	

	''' <summary>
	''' The first read asks TearOff to create and register the filter; later reads return that same
	''' instance. Setting its value on two reads therefore updates one filter instead of adding a
	''' second equality test on NumCapRH_AqF. The properties below follow the same pattern for their
	''' own columns.
	''' </summary>
	Public ReadOnly Property NumCapRH_AqF() As WhereParameter 
		Get
			If _NumCapRH_AqF_W Is Nothing Then
				_NumCapRH_AqF_W = TearOff.NumCapRH_AqF
			End If
			Return _NumCapRH_AqF_W
		End Get
	End Property

	Public ReadOnly Property DataAnoAq_AqF() As WhereParameter 
		Get
			If _DataAnoAq_AqF_W Is Nothing Then
				_DataAnoAq_AqF_W = TearOff.DataAnoAq_AqF
			End If
			Return _DataAnoAq_AqF_W
		End Get
	End Property

	Public ReadOnly Property DataIni_AqF() As WhereParameter 
		Get
			If _DataIni_AqF_W Is Nothing Then
				_DataIni_AqF_W = TearOff.DataIni_AqF
			End If
			Return _DataIni_AqF_W
		End Get
	End Property

	Public ReadOnly Property DataFim_AqF() As WhereParameter 
		Get
			If _DataFim_AqF_W Is Nothing Then
				_DataFim_AqF_W = TearOff.DataFim_AqF
			End If
			Return _DataFim_AqF_W
		End Get
	End Property

	Public ReadOnly Property QtdeDiasPend_AqF() As WhereParameter 
		Get
			If _QtdeDiasPend_AqF_W Is Nothing Then
				_QtdeDiasPend_AqF_W = TearOff.QtdeDiasPend_AqF
			End If
			Return _QtdeDiasPend_AqF_W
		End Get
	End Property

	Public ReadOnly Property Anexos_AqF() As WhereParameter 
		Get
			If _Anexos_AqF_W Is Nothing Then
				_Anexos_AqF_W = TearOff.Anexos_AqF
			End If
			Return _Anexos_AqF_W
		End Get
	End Property

	Public ReadOnly Property PagarAbono_AqF() As WhereParameter 
		Get
			If _PagarAbono_AqF_W Is Nothing Then
				_PagarAbono_AqF_W = TearOff.PagarAbono_AqF
			End If
			Return _PagarAbono_AqF_W
		End Get
	End Property

	Public ReadOnly Property AntecipaDecTerc_AqF() As WhereParameter 
		Get
			If _AntecipaDecTerc_AqF_W Is Nothing Then
				_AntecipaDecTerc_AqF_W = TearOff.AntecipaDecTerc_AqF
			End If
			Return _AntecipaDecTerc_AqF_W
		End Get
	End Property

	Public ReadOnly Property AbonoAntesDepois_AqF() As WhereParameter 
		Get
			If _AbonoAntesDepois_AqF_W Is Nothing Then
				_AbonoAntesDepois_AqF_W = TearOff.AbonoAntesDepois_AqF
			End If
			Return _AbonoAntesDepois_AqF_W
		End Get
	End Property

	Public ReadOnly Property AbonoIntegral_AqF() As WhereParameter 
		Get
			If _AbonoIntegral_AqF_W Is Nothing Then
				_AbonoIntegral_AqF_W = TearOff.AbonoIntegral_AqF
			End If
			Return _AbonoIntegral_AqF_W
		End Get
	End Property

	Public ReadOnly Property QtdeDiasTotal_AqF() As WhereParameter 
		Get
			If _QtdeDiasTotal_AqF_W Is Nothing Then
				_QtdeDiasTotal_AqF_W = TearOff.QtdeDiasTotal_AqF
			End If
			Return _QtdeDiasTotal_AqF_W
		End Get
	End Property

	Public ReadOnly Property DataCad_AqF() As WhereParameter 
		Get
			If _DataCad_AqF_W Is Nothing Then
				_DataCad_AqF_W = TearOff.DataCad_AqF
			End If
			Return _DataCad_AqF_W
		End Get
	End Property

	Public ReadOnly Property UsrCad_AqF() As WhereParameter 
		Get
			If _UsrCad_AqF_W Is Nothing Then
				_UsrCad_AqF_W = TearOff.UsrCad_AqF
			End If
			Return _UsrCad_AqF_W
		End Get
	End Property

	Public ReadOnly Property DataAlt_AqF() As WhereParameter 
		Get
			If _DataAlt_AqF_W Is Nothing Then
				_DataAlt_AqF_W = TearOff.DataAlt_AqF
			End If
			Return _DataAlt_AqF_W
		End Get
	End Property

	Public ReadOnly Property UsrAlt_AqF() As WhereParameter 
		Get
			If _UsrAlt_AqF_W Is Nothing Then
				_UsrAlt_AqF_W = TearOff.UsrAlt_AqF
			End If
			Return _UsrAlt_AqF_W
		End Get
	End Property

	''' <summary>
	''' One cache slot per column. Nothing means that no filter for the column has been handed out
	''' since construction or since the last WhereClauseReset.
	''' </summary>
	Private _NumCapRH_AqF_W As WhereParameter = Nothing
	Private _DataAnoAq_AqF_W As WhereParameter = Nothing
	Private _DataIni_AqF_W As WhereParameter = Nothing
	Private _DataFim_AqF_W As WhereParameter = Nothing
	Private _QtdeDiasPend_AqF_W As WhereParameter = Nothing
	Private _Anexos_AqF_W As WhereParameter = Nothing
	Private _PagarAbono_AqF_W As WhereParameter = Nothing
	Private _AntecipaDecTerc_AqF_W As WhereParameter = Nothing
	Private _AbonoAntesDepois_AqF_W As WhereParameter = Nothing
	Private _AbonoIntegral_AqF_W As WhereParameter = Nothing
	Private _QtdeDiasTotal_AqF_W As WhereParameter = Nothing
	Private _DataCad_AqF_W As WhereParameter = Nothing
	Private _UsrCad_AqF_W As WhereParameter = Nothing
	Private _DataAlt_AqF_W As WhereParameter = Nothing
	Private _UsrAlt_AqF_W As WhereParameter = Nothing

	''' <summary>
	''' Clears every cached filter and then flushes the Query's where list. Both steps are needed:
	''' flushing alone would leave the caches returning filters the Query no longer holds, and
	''' clearing the caches alone would let the next read register a duplicate beside the old
	''' filter.
	''' </summary>
	Public Sub WhereClauseReset()

		_NumCapRH_AqF_W = Nothing
		_DataAnoAq_AqF_W = Nothing
		_DataIni_AqF_W = Nothing
		_DataFim_AqF_W = Nothing
		_QtdeDiasPend_AqF_W = Nothing
		_Anexos_AqF_W = Nothing
		_PagarAbono_AqF_W = Nothing
		_AntecipaDecTerc_AqF_W = Nothing
		_AbonoAntesDepois_AqF_W = Nothing
		_AbonoIntegral_AqF_W = Nothing
		_QtdeDiasTotal_AqF_W = Nothing
		_DataCad_AqF_W = Nothing
		_UsrCad_AqF_W = Nothing
		_DataAlt_AqF_W = Nothing
		_UsrAlt_AqF_W = Nothing
			' Done after the caches are emptied, so that once the reset finishes the caches and
			' the Query both hold no where parameters.
			Me._entity.Query.FlushWhereParameters()

	End Sub
	
	''' <summary>
	''' The entity that owns this clause. Where passes Me, so the filters land on that entity's own
	''' Query.
	''' </summary>
	Private _entity As BusinessEntity
    Private _tearOff As TearOffWhereParameter

    Public Sub New(ByVal entity As BusinessEntity)
        Me._entity = entity
    End Sub

    ''' <summary>
    ''' Created once per clause, on first use, and reused afterwards. Reads on the clause's column
    ''' properties depend on it, so it is never replaced after it has been built.
    ''' </summary>
    Public ReadOnly Property TearOff As TearOffWhereParameter
        Get
            If _tearOff Is Nothing Then
                _tearOff = new TearOffWhereParameter(Me)
            End If

            Return _tearOff
        End Get
    End Property
End Class
#End Region	

#Region "Aggregate Clause"
''' <summary>
''' Builds aggregate parameters on the entity's Query, using the same pattern as WhereClause: one
''' cached parameter per column, created through TearOff and cleared by AggregateClauseReset.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class AggregateClause

#Region "AggregateParameter TearOff's"
''' <summary>
''' Each read creates an AggregateParameter for the column and adds it to the Query. As with the
''' where tear-off, repeated reads add repeated parameters unless they go through the cached
''' properties of the outer clause.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public class TearOffAggregateParameter

    Public Sub New(ByVal clause As AggregateClause)
        Me._clause = clause
    End Sub
	
		Public ReadOnly Property NumCapRH_AqF() As AggregateParameter
			Get
				' Unlike the where filters, aggregate parameters carry no operand and are added
				' without a source name.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_AqF, Parameters.NumCapRH_AqF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAnoAq_AqF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAnoAq_AqF, Parameters.DataAnoAq_AqF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataIni_AqF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataIni_AqF, Parameters.DataIni_AqF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataFim_AqF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFim_AqF, Parameters.DataFim_AqF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeDiasPend_AqF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeDiasPend_AqF, Parameters.QtdeDiasPend_AqF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_AqF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_AqF, Parameters.Anexos_AqF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PagarAbono_AqF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PagarAbono_AqF, Parameters.PagarAbono_AqF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AntecipaDecTerc_AqF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AntecipaDecTerc_AqF, Parameters.AntecipaDecTerc_AqF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AbonoAntesDepois_AqF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AbonoAntesDepois_AqF, Parameters.AbonoAntesDepois_AqF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AbonoIntegral_AqF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AbonoIntegral_AqF, Parameters.AbonoIntegral_AqF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeDiasTotal_AqF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeDiasTotal_AqF, Parameters.QtdeDiasTotal_AqF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_AqF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_AqF, Parameters.DataCad_AqF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_AqF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_AqF, Parameters.UsrCad_AqF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_AqF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_AqF, Parameters.DataAlt_AqF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_AqF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_AqF, Parameters.UsrAlt_AqF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


    Private _clause as AggregateClause
End Class
#End Region	

	''' <summary>
	''' Lazy cache as in WhereClause. The first read registers the aggregate parameter and later
	''' reads return the same instance, so configuring it more than once does not add a second
	''' aggregate on NumCapRH_AqF.
	''' </summary>
	Public ReadOnly Property NumCapRH_AqF() As AggregateParameter 
		Get
			If _NumCapRH_AqF_W Is Nothing Then
				_NumCapRH_AqF_W = TearOff.NumCapRH_AqF
			End If
			Return _NumCapRH_AqF_W
		End Get
	End Property

	Public ReadOnly Property DataAnoAq_AqF() As AggregateParameter 
		Get
			If _DataAnoAq_AqF_W Is Nothing Then
				_DataAnoAq_AqF_W = TearOff.DataAnoAq_AqF
			End If
			Return _DataAnoAq_AqF_W
		End Get
	End Property

	Public ReadOnly Property DataIni_AqF() As AggregateParameter 
		Get
			If _DataIni_AqF_W Is Nothing Then
				_DataIni_AqF_W = TearOff.DataIni_AqF
			End If
			Return _DataIni_AqF_W
		End Get
	End Property

	Public ReadOnly Property DataFim_AqF() As AggregateParameter 
		Get
			If _DataFim_AqF_W Is Nothing Then
				_DataFim_AqF_W = TearOff.DataFim_AqF
			End If
			Return _DataFim_AqF_W
		End Get
	End Property

	Public ReadOnly Property QtdeDiasPend_AqF() As AggregateParameter 
		Get
			If _QtdeDiasPend_AqF_W Is Nothing Then
				_QtdeDiasPend_AqF_W = TearOff.QtdeDiasPend_AqF
			End If
			Return _QtdeDiasPend_AqF_W
		End Get
	End Property

	Public ReadOnly Property Anexos_AqF() As AggregateParameter 
		Get
			If _Anexos_AqF_W Is Nothing Then
				_Anexos_AqF_W = TearOff.Anexos_AqF
			End If
			Return _Anexos_AqF_W
		End Get
	End Property

	Public ReadOnly Property PagarAbono_AqF() As AggregateParameter 
		Get
			If _PagarAbono_AqF_W Is Nothing Then
				_PagarAbono_AqF_W = TearOff.PagarAbono_AqF
			End If
			Return _PagarAbono_AqF_W
		End Get
	End Property

	Public ReadOnly Property AntecipaDecTerc_AqF() As AggregateParameter 
		Get
			If _AntecipaDecTerc_AqF_W Is Nothing Then
				_AntecipaDecTerc_AqF_W = TearOff.AntecipaDecTerc_AqF
			End If
			Return _AntecipaDecTerc_AqF_W
		End Get
	End Property

	Public ReadOnly Property AbonoAntesDepois_AqF() As AggregateParameter 
		Get
			If _AbonoAntesDepois_AqF_W Is Nothing Then
				_AbonoAntesDepois_AqF_W = TearOff.AbonoAntesDepois_AqF
			End If
			Return _AbonoAntesDepois_AqF_W
		End Get
	End Property

	Public ReadOnly Property AbonoIntegral_AqF() As AggregateParameter 
		Get
			If _AbonoIntegral_AqF_W Is Nothing Then
				_AbonoIntegral_AqF_W = TearOff.AbonoIntegral_AqF
			End If
			Return _AbonoIntegral_AqF_W
		End Get
	End Property

	Public ReadOnly Property QtdeDiasTotal_AqF() As AggregateParameter 
		Get
			If _QtdeDiasTotal_AqF_W Is Nothing Then
				_QtdeDiasTotal_AqF_W = TearOff.QtdeDiasTotal_AqF
			End If
			Return _QtdeDiasTotal_AqF_W
		End Get
	End Property

	Public ReadOnly Property DataCad_AqF() As AggregateParameter 
		Get
			If _DataCad_AqF_W Is Nothing Then
				_DataCad_AqF_W = TearOff.DataCad_AqF
			End If
			Return _DataCad_AqF_W
		End Get
	End Property

	Public ReadOnly Property UsrCad_AqF() As AggregateParameter 
		Get
			If _UsrCad_AqF_W Is Nothing Then
				_UsrCad_AqF_W = TearOff.UsrCad_AqF
			End If
			Return _UsrCad_AqF_W
		End Get
	End Property

	Public ReadOnly Property DataAlt_AqF() As AggregateParameter 
		Get
			If _DataAlt_AqF_W Is Nothing Then
				_DataAlt_AqF_W = TearOff.DataAlt_AqF
			End If
			Return _DataAlt_AqF_W
		End Get
	End Property

	Public ReadOnly Property UsrAlt_AqF() As AggregateParameter 
		Get
			If _UsrAlt_AqF_W Is Nothing Then
				_UsrAlt_AqF_W = TearOff.UsrAlt_AqF
			End If
			Return _UsrAlt_AqF_W
		End Get
	End Property

	''' <summary>
	''' These names repeat the WhereClause fields, but they belong to this class and hold
	''' AggregateParameter values, so the two caches never share entries.
	''' </summary>
	Private _NumCapRH_AqF_W As AggregateParameter = Nothing
	Private _DataAnoAq_AqF_W As AggregateParameter = Nothing
	Private _DataIni_AqF_W As AggregateParameter = Nothing
	Private _DataFim_AqF_W As AggregateParameter = Nothing
	Private _QtdeDiasPend_AqF_W As AggregateParameter = Nothing
	Private _Anexos_AqF_W As AggregateParameter = Nothing
	Private _PagarAbono_AqF_W As AggregateParameter = Nothing
	Private _AntecipaDecTerc_AqF_W As AggregateParameter = Nothing
	Private _AbonoAntesDepois_AqF_W As AggregateParameter = Nothing
	Private _AbonoIntegral_AqF_W As AggregateParameter = Nothing
	Private _QtdeDiasTotal_AqF_W As AggregateParameter = Nothing
	Private _DataCad_AqF_W As AggregateParameter = Nothing
	Private _UsrCad_AqF_W As AggregateParameter = Nothing
	Private _DataAlt_AqF_W As AggregateParameter = Nothing
	Private _UsrAlt_AqF_W As AggregateParameter = Nothing

	''' <summary>
	''' Empties the caches and then flushes the Query's aggregate parameters, for the same reason as
	''' WhereClauseReset: doing only one step would leave the caches and the Query out of step.
	''' </summary>
	Public Sub AggregateClauseReset()

		_NumCapRH_AqF_W = Nothing
		_DataAnoAq_AqF_W = Nothing
		_DataIni_AqF_W = Nothing
		_DataFim_AqF_W = Nothing
		_QtdeDiasPend_AqF_W = Nothing
		_Anexos_AqF_W = Nothing
		_PagarAbono_AqF_W = Nothing
		_AntecipaDecTerc_AqF_W = Nothing
		_AbonoAntesDepois_AqF_W = Nothing
		_AbonoIntegral_AqF_W = Nothing
		_QtdeDiasTotal_AqF_W = Nothing
		_DataCad_AqF_W = Nothing
		_UsrCad_AqF_W = Nothing
		_DataAlt_AqF_W = Nothing
		_UsrAlt_AqF_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

	End Sub
	
	''' <summary>
	''' Owning entity, set by Aggregate with Me. Its Query receives every aggregate parameter that
	''' this clause creates.
	''' </summary>
	Private _entity As BusinessEntity
    Private _tearOff As TearOffAggregateParameter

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
End Class
#End Region	

#Region "JoinClause"
''' <summary>
''' Wraps one JoinParameter from JoinsProxy. The conditions themselves live in that parameter's
''' JoinConditions dictionary, keyed by column text, and this class only caches references to them.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class JoinClause
	''' <summary>
	''' Stores the join parameter. TearOff, ClearJoinConditions, AddResultColumn and
	''' AddJoinCondition all act on this one object.
	''' </summary>
	Public Sub New(ByVal JParameter as JoinParameter)
		Me._joinparameter = JParameter
	End Sub

    ''' <summary>
    ''' Built on first use around the same JoinParameter, so conditions created through it go into
    ''' the dictionary that this clause reads and clears.
    ''' </summary>
    Public ReadOnly Property TearOff As TearOffJoinParameter
        Get
            If _tearOff Is Nothing Then
                _tearOff = new TearOffJoinParameter(Me._joinparameter)
            End If

            Return _tearOff
        End Get
    End Property

#Region "TearOff's"
''' <summary>
''' Unlike the where tear-off, each property first looks for the column in JoinConditions and reuses
''' the condition it finds. Repeated reads therefore never duplicate a join condition, even without
''' the outer cache.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public class TearOffJoinParameter

    Public Sub New(ByVal clause As JoinParameter)
        Me._clause = clause
    End Sub
	
		Public ReadOnly Property NumCapRH_AqF() As JoinCondition
			Get
				Dim where As JoinCondition
				' The key is the bare column name, for example "NumCapRH_AqF". A condition added
				' by AddJoinCondition with no source clause uses a key of the same form.
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_AqF) then
					where = _
						_clause.JoinConditions(ColumnNames.NumCapRH_AqF)
				Else
					' A missing condition is built with the Equal operand and the literal table
					' name "AqFerias", not QuerySource. It is then registered so that the next
					' lookup on this key finds it.
					where = _
						New JoinCondition( _
												ColumnNames.NumCapRH_AqF, _
												Parameters.NumCapRH_AqF, "", _
												WhereParameter.Operand.Equal, False, Nothing, "AqFerias")

					_clause.AddJoinCondition(where)
				End IF							
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAnoAq_AqF() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.DataAnoAq_AqF) then
					where = _
						_clause.JoinConditions(ColumnNames.DataAnoAq_AqF)
				Else
					where = _
						New JoinCondition( _
												ColumnNames.DataAnoAq_AqF, _
												Parameters.DataAnoAq_AqF, "", _
												WhereParameter.Operand.Equal, False, Nothing, "AqFerias")

					_clause.AddJoinCondition(where)
				End IF							
				Return where
			End Get
		End Property

		Public ReadOnly Property DataIni_AqF() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.DataIni_AqF) then
					where = _
						_clause.JoinConditions(ColumnNames.DataIni_AqF)
				Else
					where = _
						New JoinCondition( _
												ColumnNames.DataIni_AqF, _
												Parameters.DataIni_AqF, "", _
												WhereParameter.Operand.Equal, False, Nothing, "AqFerias")

					_clause.AddJoinCondition(where)
				End IF							
				Return where
			End Get
		End Property

		Public ReadOnly Property DataFim_AqF() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.DataFim_AqF) then
					where = _
						_clause.JoinConditions(ColumnNames.DataFim_AqF)
				Else
					where = _
						New JoinCondition( _
												ColumnNames.DataFim_AqF, _
												Parameters.DataFim_AqF, "", _
												WhereParameter.Operand.Equal, False, Nothing, "AqFerias")

					_clause.AddJoinCondition(where)
				End IF							
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeDiasPend_AqF() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.QtdeDiasPend_AqF) then
					where = _
						_clause.JoinConditions(ColumnNames.QtdeDiasPend_AqF)
				Else
					where = _
						New JoinCondition( _
												ColumnNames.QtdeDiasPend_AqF, _
												Parameters.QtdeDiasPend_AqF, "", _
												WhereParameter.Operand.Equal, False, Nothing, "AqFerias")

					_clause.AddJoinCondition(where)
				End IF							
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_AqF() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_AqF) then
					where = _
						_clause.JoinConditions(ColumnNames.Anexos_AqF)
				Else
					where = _
						New JoinCondition( _
												ColumnNames.Anexos_AqF, _
												Parameters.Anexos_AqF, "", _
												WhereParameter.Operand.Equal, False, Nothing, "AqFerias")

					_clause.AddJoinCondition(where)
				End IF							
				Return where
			End Get
		End Property

		Public ReadOnly Property PagarAbono_AqF() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.PagarAbono_AqF) then
					where = _
						_clause.JoinConditions(ColumnNames.PagarAbono_AqF)
				Else
					where = _
						New JoinCondition( _
												ColumnNames.PagarAbono_AqF, _
												Parameters.PagarAbono_AqF, "", _
												WhereParameter.Operand.Equal, False, Nothing, "AqFerias")

					_clause.AddJoinCondition(where)
				End IF							
				Return where
			End Get
		End Property

		Public ReadOnly Property AntecipaDecTerc_AqF() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.AntecipaDecTerc_AqF) then
					where = _
						_clause.JoinConditions(ColumnNames.AntecipaDecTerc_AqF)
				Else
					where = _
						New JoinCondition( _
												ColumnNames.AntecipaDecTerc_AqF, _
												Parameters.AntecipaDecTerc_AqF, "", _
												WhereParameter.Operand.Equal, False, Nothing, "AqFerias")

					_clause.AddJoinCondition(where)
				End IF							
				Return where
			End Get
		End Property

		Public ReadOnly Property AbonoAntesDepois_AqF() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.AbonoAntesDepois_AqF) then
					where = _
						_clause.JoinConditions(ColumnNames.AbonoAntesDepois_AqF)
				Else
					where = _
						New JoinCondition( _
												ColumnNames.AbonoAntesDepois_AqF, _
												Parameters.AbonoAntesDepois_AqF, "", _
												WhereParameter.Operand.Equal, False, Nothing, "AqFerias")

					_clause.AddJoinCondition(where)
				End IF							
				Return where
			End Get
		End Property

		Public ReadOnly Property AbonoIntegral_AqF() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.AbonoIntegral_AqF) then
					where = _
						_clause.JoinConditions(ColumnNames.AbonoIntegral_AqF)
				Else
					where = _
						New JoinCondition( _
												ColumnNames.AbonoIntegral_AqF, _
												Parameters.AbonoIntegral_AqF, "", _
												WhereParameter.Operand.Equal, False, Nothing, "AqFerias")

					_clause.AddJoinCondition(where)
				End IF							
				Return where
			End Get
		End Property

		Public ReadOnly Property QtdeDiasTotal_AqF() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.QtdeDiasTotal_AqF) then
					where = _
						_clause.JoinConditions(ColumnNames.QtdeDiasTotal_AqF)
				Else
					where = _
						New JoinCondition( _
												ColumnNames.QtdeDiasTotal_AqF, _
												Parameters.QtdeDiasTotal_AqF, "", _
												WhereParameter.Operand.Equal, False, Nothing, "AqFerias")

					_clause.AddJoinCondition(where)
				End IF							
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_AqF() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_AqF) then
					where = _
						_clause.JoinConditions(ColumnNames.DataCad_AqF)
				Else
					where = _
						New JoinCondition( _
												ColumnNames.DataCad_AqF, _
												Parameters.DataCad_AqF, "", _
												WhereParameter.Operand.Equal, False, Nothing, "AqFerias")

					_clause.AddJoinCondition(where)
				End IF							
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_AqF() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_AqF) then
					where = _
						_clause.JoinConditions(ColumnNames.UsrCad_AqF)
				Else
					where = _
						New JoinCondition( _
												ColumnNames.UsrCad_AqF, _
												Parameters.UsrCad_AqF, "", _
												WhereParameter.Operand.Equal, False, Nothing, "AqFerias")

					_clause.AddJoinCondition(where)
				End IF							
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_AqF() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_AqF) then
					where = _
						_clause.JoinConditions(ColumnNames.DataAlt_AqF)
				Else
					where = _
						New JoinCondition( _
												ColumnNames.DataAlt_AqF, _
												Parameters.DataAlt_AqF, "", _
												WhereParameter.Operand.Equal, False, Nothing, "AqFerias")

					_clause.AddJoinCondition(where)
				End IF							
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_AqF() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_AqF) then
					where = _
						_clause.JoinConditions(ColumnNames.UsrAlt_AqF)
				Else
					where = _
						New JoinCondition( _
												ColumnNames.UsrAlt_AqF, _
												Parameters.UsrAlt_AqF, "", _
												WhereParameter.Operand.Equal, False, Nothing, "AqFerias")

					_clause.AddJoinCondition(where)
				End IF							
				Return where
			End Get
		End Property


    ''' <summary>
    ''' The join parameter itself, not a clause object. All lookups and additions go through its
    ''' JoinConditions.
    ''' </summary>
    Private _clause as JoinParameter
End Class
#End Region	

	''' <summary>
	''' Clears the dictionary and the cached references together. Clearing only the caches would let
	''' TearOff hand back the old conditions still stored in the dictionary, and clearing only the
	''' dictionary would leave the properties returning conditions that are no longer registered.
	''' </summary>
	Protected Sub ClearJoinConditions()
		_joinparameter.JoinConditions.Clear()
		_NumCapRH_AqF_J = Nothing
		_DataAnoAq_AqF_J = Nothing
		_DataIni_AqF_J = Nothing
		_DataFim_AqF_J = Nothing
		_QtdeDiasPend_AqF_J = Nothing
		_Anexos_AqF_J = Nothing
		_PagarAbono_AqF_J = Nothing
		_AntecipaDecTerc_AqF_J = Nothing
		_AbonoAntesDepois_AqF_J = Nothing
		_AbonoIntegral_AqF_J = Nothing
		_QtdeDiasTotal_AqF_J = Nothing
		_DataCad_AqF_J = Nothing
		_UsrCad_AqF_J = Nothing
		_DataAlt_AqF_J = Nothing
		_UsrAlt_AqF_J = Nothing
	End Sub
	
	''' <summary>
	''' Forwards to the join parameter, which records the named column of the joined table as a
	''' result column.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName as String)
		_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub

	''' <summary>
	''' Removes the result columns added through AddResultColumn by forwarding to the join
	''' parameter.
	''' </summary>
	Public Sub ClearResultColumn()
		_joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

	Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
		Dim joincondition as JoinCondition

		Dim columnName as String
		' With no source clause, the key is the bare column name, the same form TearOff uses. A
		' parameter named "@NumCapRH_AqF" therefore yields the same condition that the
		' NumCapRH_AqF property returns.
		If FromJoinClause Is Nothing Then
			columnName = ColumnParameter.Name.Replace("@", "")
		Else
			columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "")  & "]"
		End If
		
		If _joinparameter.JoinConditions.ContainsKey(columnName) Then
			joincondition = _joinparameter.JoinConditions(columnName)
		Else
			' The new condition gets Nothing as its table name, unlike the tear-off's "AqFerias".
			' When a source clause is given, its alias is carried in the key text itself.
			joincondition = New JoinCondition((columnName), ColumnParameter,"",Operand, False, Nothing, nothing)
			_joinparameter.AddJoinCondition(joincondition)
		End If

		Return joincondition
	End Function

	''' <summary>
	''' Per-column cache of join conditions. ClearJoinConditions resets these slots together with
	''' the dictionary.
	''' </summary>
	Private _NumCapRH_AqF_J As JoinCondition = Nothing
	Private _DataAnoAq_AqF_J As JoinCondition = Nothing
	Private _DataIni_AqF_J As JoinCondition = Nothing
	Private _DataFim_AqF_J As JoinCondition = Nothing
	Private _QtdeDiasPend_AqF_J As JoinCondition = Nothing
	Private _Anexos_AqF_J As JoinCondition = Nothing
	Private _PagarAbono_AqF_J As JoinCondition = Nothing
	Private _AntecipaDecTerc_AqF_J As JoinCondition = Nothing
	Private _AbonoAntesDepois_AqF_J As JoinCondition = Nothing
	Private _AbonoIntegral_AqF_J As JoinCondition = Nothing
	Private _QtdeDiasTotal_AqF_J As JoinCondition = Nothing
	Private _DataCad_AqF_J As JoinCondition = Nothing
	Private _UsrCad_AqF_J As JoinCondition = Nothing
	Private _DataAlt_AqF_J As JoinCondition = Nothing
	Private _UsrAlt_AqF_J As JoinCondition = Nothing

	''' <summary>
	''' The first read asks TearOff, which reuses or creates the condition in the dictionary, and
	''' later reads return the cached reference. Each JoinsProxy lookup makes a new JoinClause, so
	''' this cache lasts only as long as the clause object.
	''' </summary>
	Public ReadOnly Property NumCapRH_AqF() As JoinCondition
			Get
				If _NumCapRH_AqF_J Is Nothing Then
					_NumCapRH_AqF_J = TearOff.NumCapRH_AqF
				End If
				Return _NumCapRH_AqF_J
			End Get
		End Property

		Public ReadOnly Property DataAnoAq_AqF() As JoinCondition
			Get
				If _DataAnoAq_AqF_J Is Nothing Then
					_DataAnoAq_AqF_J = TearOff.DataAnoAq_AqF
				End If
				Return _DataAnoAq_AqF_J
			End Get
		End Property

		Public ReadOnly Property DataIni_AqF() As JoinCondition
			Get
				If _DataIni_AqF_J Is Nothing Then
					_DataIni_AqF_J = TearOff.DataIni_AqF
				End If
				Return _DataIni_AqF_J
			End Get
		End Property

		Public ReadOnly Property DataFim_AqF() As JoinCondition
			Get
				If _DataFim_AqF_J Is Nothing Then
					_DataFim_AqF_J = TearOff.DataFim_AqF
				End If
				Return _DataFim_AqF_J
			End Get
		End Property

		Public ReadOnly Property QtdeDiasPend_AqF() As JoinCondition
			Get
				If _QtdeDiasPend_AqF_J Is Nothing Then
					_QtdeDiasPend_AqF_J = TearOff.QtdeDiasPend_AqF
				End If
				Return _QtdeDiasPend_AqF_J
			End Get
		End Property

		Public ReadOnly Property Anexos_AqF() As JoinCondition
			Get
				If _Anexos_AqF_J Is Nothing Then
					_Anexos_AqF_J = TearOff.Anexos_AqF
				End If
				Return _Anexos_AqF_J
			End Get
		End Property

		Public ReadOnly Property PagarAbono_AqF() As JoinCondition
			Get
				If _PagarAbono_AqF_J Is Nothing Then
					_PagarAbono_AqF_J = TearOff.PagarAbono_AqF
				End If
				Return _PagarAbono_AqF_J
			End Get
		End Property

		Public ReadOnly Property AntecipaDecTerc_AqF() As JoinCondition
			Get
				If _AntecipaDecTerc_AqF_J Is Nothing Then
					_AntecipaDecTerc_AqF_J = TearOff.AntecipaDecTerc_AqF
				End If
				Return _AntecipaDecTerc_AqF_J
			End Get
		End Property

		Public ReadOnly Property AbonoAntesDepois_AqF() As JoinCondition
			Get
				If _AbonoAntesDepois_AqF_J Is Nothing Then
					_AbonoAntesDepois_AqF_J = TearOff.AbonoAntesDepois_AqF
				End If
				Return _AbonoAntesDepois_AqF_J
			End Get
		End Property

		Public ReadOnly Property AbonoIntegral_AqF() As JoinCondition
			Get
				If _AbonoIntegral_AqF_J Is Nothing Then
					_AbonoIntegral_AqF_J = TearOff.AbonoIntegral_AqF
				End If
				Return _AbonoIntegral_AqF_J
			End Get
		End Property

		Public ReadOnly Property QtdeDiasTotal_AqF() As JoinCondition
			Get
				If _QtdeDiasTotal_AqF_J Is Nothing Then
					_QtdeDiasTotal_AqF_J = TearOff.QtdeDiasTotal_AqF
				End If
				Return _QtdeDiasTotal_AqF_J
			End Get
		End Property

		Public ReadOnly Property DataCad_AqF() As JoinCondition
			Get
				If _DataCad_AqF_J Is Nothing Then
					_DataCad_AqF_J = TearOff.DataCad_AqF
				End If
				Return _DataCad_AqF_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_AqF() As JoinCondition
			Get
				If _UsrCad_AqF_J Is Nothing Then
					_UsrCad_AqF_J = TearOff.UsrCad_AqF
				End If
				Return _UsrCad_AqF_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_AqF() As JoinCondition
			Get
				If _DataAlt_AqF_J Is Nothing Then
					_DataAlt_AqF_J = TearOff.DataAlt_AqF
				End If
				Return _DataAlt_AqF_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_AqF() As JoinCondition
			Get
				If _UsrAlt_AqF_J Is Nothing Then
					_UsrAlt_AqF_J = TearOff.UsrAlt_AqF
				End If
				Return _UsrAlt_AqF_J
			End Get
		End Property

		''' <summary>
		''' Shared with the tear-off, so the clause and the tear-off always act on one dictionary of
		''' conditions.
		''' </summary>
		Private _joinparameter As JoinParameter
	    Private _tearOff As TearOffJoinParameter

End Class
#End Region	

#Region "ListJoins"
''' <summary>
''' Exposes the entity's join list by alias. Joins registers it with the Query, so joins added
''' through it are visible to the query.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class JoinsProxy
	Inherits DynamicQuery.ListJoinsParameter
	''' <summary>
	''' Each read wraps the stored JoinParameter in a new JoinClause, so its caches do not carry
	''' over between reads, but the conditions do, because they are stored in the JoinParameter. An
	''' unknown alias returns Nothing instead of throwing.
	''' </summary>
	Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
		Get
			If Me.Contains(JoinedAlias) Then
				Return new JoinClause(MyBase.Item(JoinedAlias))
			Else
				Return nothing
			End If
		End Get
	End Property

	
End Class
#End Region	

	''' <summary>
	''' Adds a blank row through the base class. The info overload of AddNew calls MyBase.AddNew
	''' directly, so this override is not part of that path.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	''' <summary>
	''' Loads every row of the table with no filter and returns the result of LoadFromSql. Any where
	''' filters built on the Query are not part of this text.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		 Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
		
    End Function

    ''' <summary>
    ''' Loads the row for one composite key. The two values are placed in a ListDictionary keyed by
    ''' their Parameter objects, the parameter declaration text is built from that dictionary, and
    ''' "SELECT * FROM [table] WHERE " is appended to it. The key predicate from GetWherePrimaryKey
    ''' is appended last, when LoadFromSql is called. The values are added NumCapRH first, although
    ''' the method signature takes DataAnoAq first.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal DataAnoAq_AqF As DateTime, ByVal NumCapRH_AqF As Integer) As Boolean

		Dim parameters As ListDictionary = New ListDictionary

		
		Dim strPrimaryKeyWhere As String = ""
		

    parameters.Add(_AqFerias.Parameters.NumCapRH_AqF, NumCapRH_AqF)
    parameters.Add(_AqFerias.Parameters.DataAnoAq_AqF, DataAnoAq_AqF)

    ' CriaDeclaracaoParametros turns the parameters into leading SQL text, so the declarations
    ' come before the SELECT in the final statement.
    Dim sqlcriaadoba As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' strPrimaryKeyWhere is still empty here, so this step leaves the statement ending in
		' "WHERE "; the predicate is joined on in the LoadFromSql call below.
		sqlcriaadoba = sqlcriaadoba & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strPrimaryKeyWhere
		strPrimaryKeyWhere = MyBase.GetWherePrimaryKey() 
		Return MyBase.LoadFromSql(sqlcriaadoba & strPrimaryKeyWhere, parameters)
		
		
	End Function

	''' <summary>
	''' A Static local in an instance method keeps one value per entity instance. Each entity
	''' therefore builds its AqFeriasColumnNames on the first call and returns the same object
	''' afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As AqFeriasColumnNames
		Static dd As AqFeriasColumnNames
		If dd Is Nothing Then
			dd = New AqFeriasColumnNames()
		End If
		Return dd
	End Function

	#Region "ColumnNames"
	''' <summary>
	''' Column-name constants. They are the keys passed to GetField, IsColumnNull and SetColumnNull
	''' and the names used by the where, aggregate and join clauses, so each one must match the
	''' table column exactly.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class ColumnNames
		
		Public Const NumCapRH_AqF As String = "NumCapRH_AqF"
		Public Const DataAnoAq_AqF As String = "DataAnoAq_AqF"
		Public Const DataIni_AqF As String = "DataIni_AqF"
		Public Const DataFim_AqF As String = "DataFim_AqF"
		Public Const QtdeDiasPend_AqF As String = "QtdeDiasPend_AqF"
		Public Const Anexos_AqF As String = "Anexos_AqF"
		Public Const PagarAbono_AqF As String = "PagarAbono_AqF"
		Public Const AntecipaDecTerc_AqF As String = "AntecipaDecTerc_AqF"
		Public Const AbonoAntesDepois_AqF As String = "AbonoAntesDepois_AqF"
		Public Const AbonoIntegral_AqF As String = "AbonoIntegral_AqF"
		Public Const QtdeDiasTotal_AqF As String = "QtdeDiasTotal_AqF"
		Public Const DataCad_AqF As String = "DataCad_AqF"
		Public Const UsrCad_AqF As String = "UsrCad_AqF"
		Public Const DataAlt_AqF As String = "DataAlt_AqF"
		Public Const UsrAlt_AqF As String = "UsrAlt_AqF"

	End Class

	''' <summary>
	''' Repeats ColumnNames as read-only properties on a ComClass type, because ColumnNames is
	''' marked ComVisible(False). Its strings must be kept in step with the constants by hand.
	''' </summary>
	<ComClass()> _
	Public Class AqFeriasColumnNames

		Public ReadOnly Property NumCapRH_AqF() As String
			Get
				Return "NumCapRH_AqF"
			End Get
		End Property

		Public ReadOnly Property DataAnoAq_AqF() As String
			Get
				Return "DataAnoAq_AqF"
			End Get
		End Property

		Public ReadOnly Property DataIni_AqF() As String
			Get
				Return "DataIni_AqF"
			End Get
		End Property

		Public ReadOnly Property DataFim_AqF() As String
			Get
				Return "DataFim_AqF"
			End Get
		End Property

		Public ReadOnly Property QtdeDiasPend_AqF() As String
			Get
				Return "QtdeDiasPend_AqF"
			End Get
		End Property

		Public ReadOnly Property Anexos_AqF() As String
			Get
				Return "Anexos_AqF"
			End Get
		End Property

		Public ReadOnly Property PagarAbono_AqF() As String
			Get
				Return "PagarAbono_AqF"
			End Get
		End Property

		Public ReadOnly Property AntecipaDecTerc_AqF() As String
			Get
				Return "AntecipaDecTerc_AqF"
			End Get
		End Property

		Public ReadOnly Property AbonoAntesDepois_AqF() As String
			Get
				Return "AbonoAntesDepois_AqF"
			End Get
		End Property

		Public ReadOnly Property AbonoIntegral_AqF() As String
			Get
				Return "AbonoIntegral_AqF"
			End Get
		End Property

		Public ReadOnly Property QtdeDiasTotal_AqF() As String
			Get
				Return "QtdeDiasTotal_AqF"
			End Get
		End Property

		Public ReadOnly Property DataCad_AqF() As String
			Get
				Return "DataCad_AqF"
			End Get
		End Property

		Public ReadOnly Property UsrCad_AqF() As String
			Get
				Return "UsrCad_AqF"
			End Get
		End Property

		Public ReadOnly Property DataAlt_AqF() As String
			Get
				Return "DataAlt_AqF"
			End Get
		End Property

		Public ReadOnly Property UsrAlt_AqF() As String
			Get
				Return "UsrAlt_AqF"
			End Get
		End Property

	End Class
	#End Region	

	#Region "Properties"
	
		''' <summary>
		''' Typed accessor for the current row. Both the get and the set pass the cached Field slot
		''' from fields and the column name to GetField, and then read or write through the typed
		''' base helper. Every property in this region follows that pattern with its own type.
		''' </summary>
		Public Overridable Property NumCapRH_AqF() As Integer
			Get
					Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_AqF, ColumnNames.NumCapRH_AqF))
			End Get
			Set(ByVal Value As Integer)
					MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_AqF, ColumnNames.NumCapRH_AqF), Value)
			End Set
		End Property

		Public Overridable Property DataAnoAq_AqF() As DateTime
			Get
					Return MyBase.GetDateTime(MyBase.GetField(fields.DataAnoAq_AqF, ColumnNames.DataAnoAq_AqF))
			End Get
			Set(ByVal Value As DateTime)
					MyBase.SetDateTime(MyBase.GetField(fields.DataAnoAq_AqF, ColumnNames.DataAnoAq_AqF), Value)
			End Set
		End Property

		Public Overridable Property DataIni_AqF() As DateTime
			Get
					Return MyBase.GetDateTime(MyBase.GetField(fields.DataIni_AqF, ColumnNames.DataIni_AqF))
			End Get
			Set(ByVal Value As DateTime)
					MyBase.SetDateTime(MyBase.GetField(fields.DataIni_AqF, ColumnNames.DataIni_AqF), Value)
			End Set
		End Property

		Public Overridable Property DataFim_AqF() As DateTime
			Get
					Return MyBase.GetDateTime(MyBase.GetField(fields.DataFim_AqF, ColumnNames.DataFim_AqF))
			End Get
			Set(ByVal Value As DateTime)
					MyBase.SetDateTime(MyBase.GetField(fields.DataFim_AqF, ColumnNames.DataFim_AqF), Value)
			End Set
		End Property

		''' <summary>
		''' Maps to a SmallInt parameter, so values outside the Short range cannot reach the column
		''' through this property.
		''' </summary>
		Public Overridable Property QtdeDiasPend_AqF() As Short
			Get
					Return MyBase.GetShort(MyBase.GetField(fields.QtdeDiasPend_AqF, ColumnNames.QtdeDiasPend_AqF))
			End Get
			Set(ByVal Value As Short)
					MyBase.SetShort(MyBase.GetField(fields.QtdeDiasPend_AqF, ColumnNames.QtdeDiasPend_AqF), Value)
			End Set
		End Property

		''' <summary>
		''' Maps to a TinyInt parameter and is exposed as Byte, which limits values to the range 0
		''' to 255.
		''' </summary>
		Public Overridable Property Anexos_AqF() As Byte
			Get
					Return MyBase.GetByte(MyBase.GetField(fields.Anexos_AqF, ColumnNames.Anexos_AqF))
			End Get
			Set(ByVal Value As Byte)
					MyBase.SetByte(MyBase.GetField(fields.Anexos_AqF, ColumnNames.Anexos_AqF), Value)
			End Set
		End Property

		Public Overridable Property PagarAbono_AqF() As Boolean
			Get
					Return MyBase.GetBoolean(MyBase.GetField(fields.PagarAbono_AqF, ColumnNames.PagarAbono_AqF))
			End Get
			Set(ByVal Value As Boolean)
					MyBase.SetBoolean(MyBase.GetField(fields.PagarAbono_AqF, ColumnNames.PagarAbono_AqF), Value)
			End Set
		End Property

		Public Overridable Property AntecipaDecTerc_AqF() As Boolean
			Get
					Return MyBase.GetBoolean(MyBase.GetField(fields.AntecipaDecTerc_AqF, ColumnNames.AntecipaDecTerc_AqF))
			End Get
			Set(ByVal Value As Boolean)
					MyBase.SetBoolean(MyBase.GetField(fields.AntecipaDecTerc_AqF, ColumnNames.AntecipaDecTerc_AqF), Value)
			End Set
		End Property

		Public Overridable Property AbonoAntesDepois_AqF() As Boolean
			Get
					Return MyBase.GetBoolean(MyBase.GetField(fields.AbonoAntesDepois_AqF, ColumnNames.AbonoAntesDepois_AqF))
			End Get
			Set(ByVal Value As Boolean)
					MyBase.SetBoolean(MyBase.GetField(fields.AbonoAntesDepois_AqF, ColumnNames.AbonoAntesDepois_AqF), Value)
			End Set
		End Property

		Public Overridable Property AbonoIntegral_AqF() As Boolean
			Get
					Return MyBase.GetBoolean(MyBase.GetField(fields.AbonoIntegral_AqF, ColumnNames.AbonoIntegral_AqF))
			End Get
			Set(ByVal Value As Boolean)
					MyBase.SetBoolean(MyBase.GetField(fields.AbonoIntegral_AqF, ColumnNames.AbonoIntegral_AqF), Value)
			End Set
		End Property

		Public Overridable Property QtdeDiasTotal_AqF() As Short
			Get
					Return MyBase.GetShort(MyBase.GetField(fields.QtdeDiasTotal_AqF, ColumnNames.QtdeDiasTotal_AqF))
			End Get
			Set(ByVal Value As Short)
					MyBase.SetShort(MyBase.GetField(fields.QtdeDiasTotal_AqF, ColumnNames.QtdeDiasTotal_AqF), Value)
			End Set
		End Property

		Public Overridable Property DataCad_AqF() As DateTime
			Get
					Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_AqF, ColumnNames.DataCad_AqF))
			End Get
			Set(ByVal Value As DateTime)
					MyBase.SetDateTime(MyBase.GetField(fields.DataCad_AqF, ColumnNames.DataCad_AqF), Value)
			End Set
		End Property

		Public Overridable Property UsrCad_AqF() As String
			Get
					Return MyBase.GetString(MyBase.GetField(fields.UsrCad_AqF, ColumnNames.UsrCad_AqF))
			End Get
			Set(ByVal Value As String)
					MyBase.SetString(MyBase.GetField(fields.UsrCad_AqF, ColumnNames.UsrCad_AqF), Value)
			End Set
		End Property

		Public Overridable Property DataAlt_AqF() As DateTime
			Get
					Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_AqF, ColumnNames.DataAlt_AqF))
			End Get
			Set(ByVal Value As DateTime)
					MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_AqF, ColumnNames.DataAlt_AqF), Value)
			End Set
		End Property

		Public Overridable Property UsrAlt_AqF() As String
			Get
					Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_AqF, ColumnNames.UsrAlt_AqF))
			End Get
			Set(ByVal Value As String)
					MyBase.SetString(MyBase.GetField(fields.UsrAlt_AqF, ColumnNames.UsrAlt_AqF), Value)
			End Set
		End Property


	#End Region
	
	#Region "String Properties"

		''' <summary>
		''' String view of the column, where an empty string stands for database null. For example,
		''' assigning "" sets NumCapRH_AqF to null, and reading it back then yields "" instead of a
		''' number. Any other text is converted by SetIntegerAsString and stored through the typed
		''' setter. The other s_ properties follow the same rules with their own conversions.
		''' </summary>
		Public Overridable Property s_NumCapRH_AqF() As String
			Get
					' The null check comes first because the typed getter would not give an empty
					' result for a null column, and the null must appear as an empty string.
					If Me.IsColumnNull(ColumnNames.NumCapRH_AqF) Then
						Return String.Empty
					Else
						Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_AqF, ColumnNames.NumCapRH_AqF))
					End If
			End Get
			Set(ByVal Value As String)
				' The VB = operator treats Nothing as equal to String.Empty, so assigning Nothing
				' also sets the column to null.
				If (String.Empty = value)	Then
					Me.SetColumnNull(ColumnNames.NumCapRH_AqF)
				Else
					Me.NumCapRH_AqF = MyBase.SetIntegerAsString(Value)
				End If		
			End Set
		End Property

		Public Overridable Property s_DataAnoAq_AqF() As String
			Get
					If Me.IsColumnNull(ColumnNames.DataAnoAq_AqF) Then
						Return String.Empty
					Else
						Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAnoAq_AqF, ColumnNames.DataAnoAq_AqF))
					End If
			End Get
			Set(ByVal Value As String)
				If (String.Empty = value)	Then
					Me.SetColumnNull(ColumnNames.DataAnoAq_AqF)
				Else
					Me.DataAnoAq_AqF = MyBase.SetDateTimeAsString(Value)
				End If		
			End Set
		End Property

		Public Overridable Property s_DataIni_AqF() As String
			Get
					If Me.IsColumnNull(ColumnNames.DataIni_AqF) Then
						Return String.Empty
					Else
						Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataIni_AqF, ColumnNames.DataIni_AqF))
					End If
			End Get
			Set(ByVal Value As String)
				If (String.Empty = value)	Then
					Me.SetColumnNull(ColumnNames.DataIni_AqF)
				Else
					Me.DataIni_AqF = MyBase.SetDateTimeAsString(Value)
				End If		
			End Set
		End Property

		Public Overridable Property s_DataFim_AqF() As String
			Get
					If Me.IsColumnNull(ColumnNames.DataFim_AqF) Then
						Return String.Empty
					Else
						Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFim_AqF, ColumnNames.DataFim_AqF))
					End If
			End Get
			Set(ByVal Value As String)
				If (String.Empty = value)	Then
					Me.SetColumnNull(ColumnNames.DataFim_AqF)
				Else
					Me.DataFim_AqF = MyBase.SetDateTimeAsString(Value)
				End If		
			End Set
		End Property

		Public Overridable Property s_QtdeDiasPend_AqF() As String
			Get
					If Me.IsColumnNull(ColumnNames.QtdeDiasPend_AqF) Then
						Return String.Empty
					Else
						Return MyBase.GetShortAsString(MyBase.GetField(fields.QtdeDiasPend_AqF, ColumnNames.QtdeDiasPend_AqF))
					End If
			End Get
			Set(ByVal Value As String)
				If (String.Empty = value)	Then
					Me.SetColumnNull(ColumnNames.QtdeDiasPend_AqF)
				Else
					Me.QtdeDiasPend_AqF = MyBase.SetShortAsString(Value)
				End If		
			End Set
		End Property

		Public Overridable Property s_Anexos_AqF() As String
			Get
					If Me.IsColumnNull(ColumnNames.Anexos_AqF) Then
						Return String.Empty
					Else
						Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_AqF, ColumnNames.Anexos_AqF))
					End If
			End Get
			Set(ByVal Value As String)
				If (String.Empty = value)	Then
					Me.SetColumnNull(ColumnNames.Anexos_AqF)
				Else
					Me.Anexos_AqF = MyBase.SetByteAsString(Value)
				End If		
			End Set
		End Property

		Public Overridable Property s_PagarAbono_AqF() As String
			Get
					If Me.IsColumnNull(ColumnNames.PagarAbono_AqF) Then
						Return String.Empty
					Else
						Return MyBase.GetBooleanAsString(MyBase.GetField(fields.PagarAbono_AqF, ColumnNames.PagarAbono_AqF))
					End If
			End Get
			Set(ByVal Value As String)
				If (String.Empty = value)	Then
					Me.SetColumnNull(ColumnNames.PagarAbono_AqF)
				Else
					Me.PagarAbono_AqF = MyBase.SetBooleanAsString(Value)
				End If		
			End Set
		End Property

		Public Overridable Property s_AntecipaDecTerc_AqF() As String
			Get
					If Me.IsColumnNull(ColumnNames.AntecipaDecTerc_AqF) Then
						Return String.Empty
					Else
						Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AntecipaDecTerc_AqF, ColumnNames.AntecipaDecTerc_AqF))
					End If
			End Get
			Set(ByVal Value As String)
				If (String.Empty = value)	Then
					Me.SetColumnNull(ColumnNames.AntecipaDecTerc_AqF)
				Else
					Me.AntecipaDecTerc_AqF = MyBase.SetBooleanAsString(Value)
				End If		
			End Set
		End Property

		Public Overridable Property s_AbonoAntesDepois_AqF() As String
			Get
					If Me.IsColumnNull(ColumnNames.AbonoAntesDepois_AqF) Then
						Return String.Empty
					Else
						Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AbonoAntesDepois_AqF, ColumnNames.AbonoAntesDepois_AqF))
					End If
			End Get
			Set(ByVal Value As String)
				If (String.Empty = value)	Then
					Me.SetColumnNull(ColumnNames.AbonoAntesDepois_AqF)
				Else
					Me.AbonoAntesDepois_AqF = MyBase.SetBooleanAsString(Value)
				End If		
			End Set
		End Property

		Public Overridable Property s_AbonoIntegral_AqF() As String
			Get
					If Me.IsColumnNull(ColumnNames.AbonoIntegral_AqF) Then
						Return String.Empty
					Else
						Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AbonoIntegral_AqF, ColumnNames.AbonoIntegral_AqF))
					End If
			End Get
			Set(ByVal Value As String)
				If (String.Empty = value)	Then
					Me.SetColumnNull(ColumnNames.AbonoIntegral_AqF)
				Else
					Me.AbonoIntegral_AqF = MyBase.SetBooleanAsString(Value)
				End If		
			End Set
		End Property

		Public Overridable Property s_QtdeDiasTotal_AqF() As String
			Get
					If Me.IsColumnNull(ColumnNames.QtdeDiasTotal_AqF) Then
						Return String.Empty
					Else
						Return MyBase.GetShortAsString(MyBase.GetField(fields.QtdeDiasTotal_AqF, ColumnNames.QtdeDiasTotal_AqF))
					End If
			End Get
			Set(ByVal Value As String)
				If (String.Empty = value)	Then
					Me.SetColumnNull(ColumnNames.QtdeDiasTotal_AqF)
				Else
					Me.QtdeDiasTotal_AqF = MyBase.SetShortAsString(Value)
				End If		
			End Set
		End Property

		Public Overridable Property s_DataCad_AqF() As String
			Get
					If Me.IsColumnNull(ColumnNames.DataCad_AqF) Then
						Return String.Empty
					Else
						Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_AqF, ColumnNames.DataCad_AqF))
					End If
			End Get
			Set(ByVal Value As String)
				If (String.Empty = value)	Then
					Me.SetColumnNull(ColumnNames.DataCad_AqF)
				Else
					Me.DataCad_AqF = MyBase.SetDateTimeAsString(Value)
				End If		
			End Set
		End Property

		Public Overridable Property s_UsrCad_AqF() As String
			Get
					If Me.IsColumnNull(ColumnNames.UsrCad_AqF) Then
						Return String.Empty
					Else
						Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_AqF, ColumnNames.UsrCad_AqF))
					End If
			End Get
			Set(ByVal Value As String)
				If (String.Empty = value)	Then
					Me.SetColumnNull(ColumnNames.UsrCad_AqF)
				Else
					Me.UsrCad_AqF = MyBase.SetStringAsString(Value)
				End If		
			End Set
		End Property

		Public Overridable Property s_DataAlt_AqF() As String
			Get
					If Me.IsColumnNull(ColumnNames.DataAlt_AqF) Then
						Return String.Empty
					Else
						Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_AqF, ColumnNames.DataAlt_AqF))
					End If
			End Get
			Set(ByVal Value As String)
				If (String.Empty = value)	Then
					Me.SetColumnNull(ColumnNames.DataAlt_AqF)
				Else
					Me.DataAlt_AqF = MyBase.SetDateTimeAsString(Value)
				End If		
			End Set
		End Property

		Public Overridable Property s_UsrAlt_AqF() As String
			Get
					If Me.IsColumnNull(ColumnNames.UsrAlt_AqF) Then
						Return String.Empty
					Else
						Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_AqF, ColumnNames.UsrAlt_AqF))
					End If
			End Get
			Set(ByVal Value As String)
				If (String.Empty = value)	Then
					Me.SetColumnNull(ColumnNames.UsrAlt_AqF)
				Else
					Me.UsrAlt_AqF = MyBase.SetStringAsString(Value)
				End If		
			End Set
		End Property


	#End Region	

	#Region "Where Clause"
    ''' <summary>
    ''' Created once per entity with Me, so all filters built through Where go to this entity's
    ''' Query, and WhereClauseReset on the same object clears them.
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
    ''' Created once per entity in the same way as Where. AggregateClauseReset on this object
    ''' flushes what it has added.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
	Private _whereClause As WhereClause = Nothing	
	Private _aggregateClause As AggregateClause = Nothing
	#End Region	

	#Region "Query Methods"
	''' <summary>
	''' Builds a positional INSERT. The column list and the "?" placeholders come from the same loop
	''' over the parameters that CreateParameters appends, so column N always pairs with placeholder
	''' N. With all 15 parameters the text holds 15 bracketed names and 15 placeholders.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New CommandClass

		Dim strInsert As New System.Text.StringBuilder
		Dim strValues As New System.Text.StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		Dim param As Parameter
		For Each param In cmd.Parameters
			' The "@" is removed from each parameter name to get the column name, for example
			' "@DataIni_AqF" becomes "[DataIni_AqF],".
			strInsert.Append("[" & param.Name.Replace("@","") & "],")
			strValues.Append("?,")
		Next

		' ToString(0, Length - 1) trims the trailing comma from both lists. This relies on
		' CreateParameters appending at least one parameter, which it does every time.
		cmd.CommandText = _
			String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
				Me.QuerySource, _
				strInsert.ToString(0, strInsert.Length - 1), _
				strValues.ToString(0, strValues.Length - 1) _
			)

		Return cmd

	End Function

	''' <summary>
	''' Uses all 15 parameters, the same set the INSERT uses. The SET and WHERE text comes from
	''' GetSQLUpdate in the base class, built from that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass
		
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		return cmd
	End Function
	
	''' <summary>
	''' Binds only the two key parameters, NumCapRH first and DataAnoAq second. The text is the
	''' declaration prefix built from those parameters followed by a DELETE whose condition comes
	''' from GetWherePrimaryKey in the base class.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim strSQL As new System.Text.StringBuilder

		Dim cmd as Command = New CommandClass

		cmd.CommandType = CommandTypeEnum.adCmdText
		
		cmd.Parameters.Append(Parameters.NumCapRH_AqF)
		cmd.Parameters.Append(Parameters.DataAnoAq_AqF)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
	
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		
		Return cmd
	End Function

	''' <summary>
	''' Appends one parameter per column in a fixed order. The INSERT column list follows this
	''' order, and the first two entries are the key columns in the same order the DELETE command
	''' uses.
	''' </summary>
	Private Sub CreateParameters(byVal cmd as UAUADODB.Command)
			cmd.Parameters.Append(Parameters.NumCapRH_AqF)
			cmd.Parameters.Append(Parameters.DataAnoAq_AqF)
			cmd.Parameters.Append(Parameters.DataIni_AqF)
			cmd.Parameters.Append(Parameters.DataFim_AqF)
			cmd.Parameters.Append(Parameters.QtdeDiasPend_AqF)
			cmd.Parameters.Append(Parameters.Anexos_AqF)
			cmd.Parameters.Append(Parameters.PagarAbono_AqF)
			cmd.Parameters.Append(Parameters.AntecipaDecTerc_AqF)
			cmd.Parameters.Append(Parameters.AbonoAntesDepois_AqF)
			cmd.Parameters.Append(Parameters.AbonoIntegral_AqF)
			cmd.Parameters.Append(Parameters.QtdeDiasTotal_AqF)
			cmd.Parameters.Append(Parameters.DataCad_AqF)
			cmd.Parameters.Append(Parameters.UsrCad_AqF)
			cmd.Parameters.Append(Parameters.DataAlt_AqF)
			cmd.Parameters.Append(Parameters.UsrAlt_AqF)

    End Sub

    ''' <summary>
    ''' New String(1) sets an upper bound of 1, so the array holds two names. Here DataAnoAq_AqF
    ''' comes first, while the parameter lists above put NumCapRH_AqF first.
    ''' </summary>
    protected Overrides Function GetPrimaryKeyFields() As String()
		Dim keyFields() As String = 	new String(1) 	{ "DataAnoAq_AqF", "NumCapRH_AqF"}
		return keyFields
    End Function

	#End Region	

	Public Sub Item(ByVal Index As Integer)
		' Any index at or past RowCount moves to the last row. Example: with 3 rows and Index 5,
		' the cursor rewinds and makes 2 moves, ending on the last row.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			Dim i As Integer
			For i = 0 To MyBase.RowCount -2
				MyBase.moveNext()
			Next 
		Else

			' Index 0 or any negative value leaves the cursor on the first row. Otherwise the
			' cursor rewinds and moves Index times: with Index 2 it makes two moves and ends on
			' the third row. With no rows loaded, every Index of 0 or more takes the branch above,
			' whose loop from 0 to -2 makes no moves.
			If Index <= 0 Then
				MyBase.Rewind()
			Else
				MyBase.Rewind()
				Dim i As Integer
				For i = 0 To Index -1
					MyBase.moveNext()
				Next 
			End If
		End If
	End Sub

	''' <summary>
	''' Stays Nothing until Joins is first read. After that it is the single list registered with
	''' the Query.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Registers the proxy with the Query only when it is first created. Later reads return the
	''' same list, so joins added at any time reach the query.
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
	''' The only check run is ValidaDadosNotNull. The Catch uses a bare Throw, which passes the
	''' original exception on with its stack trace unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objAqFeriasInfo As AqFeriasInfo)
		Try
			ValidaDadosNotNull(objAqFeriasInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal DataAnoAq_AqF As DateTime, ByVal NumCapRH_AqF As Integer)
	End Sub

	''' <summary>
	''' Compares each required date with the literal and collects the names of all matching fields
	''' before raising anything, so one exception lists every missing date instead of stopping at
	''' the first one.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objAqFeriasInfo As AqFeriasInfo)

		Dim msgCamposInvalidos As String = ""
		Try

			If objAqFeriasInfo.DataAnoAq_AqF = "#12:00:00 AM#" Then
				msgCamposInvalidos &= "DataAnoAq_AqF,"
			End If

			If objAqFeriasInfo.DataIni_AqF = "#12:00:00 AM#" Then
				msgCamposInvalidos &= "DataIni_AqF,"
			End If

			If objAqFeriasInfo.DataFim_AqF = "#12:00:00 AM#" Then
				msgCamposInvalidos &= "DataFim_AqF,"
			End If

			' The message is a comma-terminated list of names. For example, if both DataIni and
			' DataFim match, the exception carries "DataIni_AqF,DataFim_AqF,".
			If msgCamposInvalidos <> "" Then
				Throw New ExceptionValoresInvalidos("", msgCamposInvalidos)
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub
	''' <summary>
	''' Writes the info into the loaded set. When rows are loaded, FindByPrimaryKey searches for the
	''' key: at EOF a new row is added, and otherwise the found row is overwritten in place. With no
	''' rows loaded a new row is always added. Validation runs first, so an invalid info leaves the
	''' set untouched.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objAqFeriasInfo As AqFeriasInfo)
		Try
			ValidaDados(objAqFeriasInfo)

			If Not Me.RowCount = 0 Then
				MyBase.FindByPrimaryKey(objAqFeriasInfo)
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' The key, the dates, QtdeDiasPend and the four Boolean columns are copied without a
			' null check. The other columns are checked with IsColumnNull on the info so that a
			' null stays null instead of turning into a default value.
			Me.NumCapRH_AqF = objAqFeriasInfo.NumCapRH_AqF
			Me.DataAnoAq_AqF = objAqFeriasInfo.DataAnoAq_AqF
			Me.DataIni_AqF = objAqFeriasInfo.DataIni_AqF
			Me.DataFim_AqF = objAqFeriasInfo.DataFim_AqF
			Me.QtdeDiasPend_AqF = objAqFeriasInfo.QtdeDiasPend_AqF
			If objAqFeriasInfo.IsColumnNull(objAqFeriasInfo.ColumnNames().Anexos_AqF) Then
				Me.SetColumnNull(objAqFeriasInfo.ColumnNames().Anexos_AqF)
			else
				Me.Anexos_AqF = objAqFeriasInfo.Anexos_AqF
			End If
			Me.PagarAbono_AqF = objAqFeriasInfo.PagarAbono_AqF
			Me.AntecipaDecTerc_AqF = objAqFeriasInfo.AntecipaDecTerc_AqF
			Me.AbonoAntesDepois_AqF = objAqFeriasInfo.AbonoAntesDepois_AqF
			Me.AbonoIntegral_AqF = objAqFeriasInfo.AbonoIntegral_AqF
			If objAqFeriasInfo.IsColumnNull(objAqFeriasInfo.ColumnNames().QtdeDiasTotal_AqF) Then
				Me.SetColumnNull(objAqFeriasInfo.ColumnNames().QtdeDiasTotal_AqF)
			else
				Me.QtdeDiasTotal_AqF = objAqFeriasInfo.QtdeDiasTotal_AqF
			End If
			If objAqFeriasInfo.IsColumnNull(objAqFeriasInfo.ColumnNames().DataCad_AqF) Then
				Me.SetColumnNull(objAqFeriasInfo.ColumnNames().DataCad_AqF)
			else
				Me.DataCad_AqF = objAqFeriasInfo.DataCad_AqF
			End If
			If objAqFeriasInfo.IsColumnNull(objAqFeriasInfo.ColumnNames().UsrCad_AqF) Then
				Me.SetColumnNull(objAqFeriasInfo.ColumnNames().UsrCad_AqF)
			else
				Me.UsrCad_AqF = objAqFeriasInfo.UsrCad_AqF
			End If
			If objAqFeriasInfo.IsColumnNull(objAqFeriasInfo.ColumnNames().DataAlt_AqF) Then
				Me.SetColumnNull(objAqFeriasInfo.ColumnNames().DataAlt_AqF)
			else
				Me.DataAlt_AqF = objAqFeriasInfo.DataAlt_AqF
			End If
			If objAqFeriasInfo.IsColumnNull(objAqFeriasInfo.ColumnNames().UsrAlt_AqF) Then
				Me.SetColumnNull(objAqFeriasInfo.ColumnNames().UsrAlt_AqF)
			else
				Me.UsrAlt_AqF = objAqFeriasInfo.UsrAlt_AqF
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Runs the same date validation and then hands the info to the base Insert. Any exception from
	''' either step propagates unchanged.
	''' </summary>
	Public Overloads Sub Insert(ByVal objAqFeriasInfo As AqFeriasInfo)
		Try
			ValidaDados(objAqFeriasInfo)

			MyBase.Insert(objAqFeriasInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Runs the same date validation and then passes the info to the base Alter, which does the
	''' update.
	''' </summary>
	Public Overloads Sub Alter(ByVal objAqFeriasInfo As AqFeriasInfo)
		Try
			ValidaDados(objAqFeriasInfo)

			MyBase.Alter(objAqFeriasInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub
	''' <summary>
	''' Builds an info object that holds only the two key values and sends it to the info overload
	''' of Delete, so both forms of Delete go through the same database and in-memory steps.
	''' </summary>
	Public Overloads Sub Delete(ByVal DataAnoAq_AqF As DateTime, ByVal NumCapRH_AqF As Integer)
		Try
			ValidaDELETE(DataAnoAq_AqF, NumCapRH_AqF)

			Dim objAqFeriasInfo As New AqFeriasInfo()

			objAqFeriasInfo.NumCapRH_AqF = NumCapRH_AqF
			objAqFeriasInfo.DataAnoAq_AqF = DataAnoAq_AqF
			Me.Delete(objAqFeriasInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Calls the base Delete with the info and then, if any rows are loaded, removes the matching
	''' row from the local recordset too. This keeps the loaded set in step with the delete without
	''' reloading it.
	''' </summary>
	Public Overloads Sub Delete(ByVal objAqFeriasInfo As AqFeriasInfo)

		Dim objAqFerias As AqFerias = New AqFerias()
		Try
			ValidaDELETE(objAqFeriasInfo.DataAnoAq_AqF, objAqFeriasInfo.NumCapRH_AqF)

			MyBase.Delete(objAqFeriasInfo)

			If Not Me.RowCount = 0 Then
				' Saves the cursor position and filter, because FindByPrimaryKey moves the cursor.
				' RestaurarPosicaoFiltro puts them back once the local row is gone.
				MyBase.ArmazenarPosicaoEFiltro()

				' A key-only copy, so the lookup matches on the two key columns alone.
				Dim objAqFeriasInfoPK As New AqFeriasInfo

				objAqFeriasInfoPK.NumCapRH_AqF = objAqFeriasInfo.NumCapRH_AqF
				objAqFeriasInfoPK.DataAnoAq_AqF = objAqFeriasInfo.DataAnoAq_AqF

				MyBase.FindByPrimaryKey(objAqFeriasInfoPK)
				' The row is deleted only when the key is found. AcceptChanges on the current row
				' then commits that deletion in the local recordset.
				If Not CType(Me.DefaultView, RecordsetClass).EOF Then
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new info object. Callers get a populated object only when the
	''' cursor is on a row.
	''' </summary>
	Public Overloads Function GetInfoData() As AqFeriasInfo
		Dim objAqFeriasInfo As New AqFeriasInfo()
		' The condition is false when BOF or EOF is true, which ADO reports when there is no current row.
		' In that case the info comes back with just its defaults. Otherwise the current row is copied.
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
			objAqFeriasInfo.NumCapRH_AqF = Me.NumCapRH_AqF
			objAqFeriasInfo.DataAnoAq_AqF = Me.DataAnoAq_AqF
			objAqFeriasInfo.DataIni_AqF = Me.DataIni_AqF
			objAqFeriasInfo.DataFim_AqF = Me.DataFim_AqF
			objAqFeriasInfo.QtdeDiasPend_AqF = Me.QtdeDiasPend_AqF
			' Nullable columns are copied only when not null. A null column leaves the info's own
			' default in place, which means a null cannot be told apart from an unset value in the
			' result.
			If Not MyBase.IsColumnNull("Anexos_AqF") Then
				objAqFeriasInfo.Anexos_AqF = Me.Anexos_AqF
			End If
			objAqFeriasInfo.PagarAbono_AqF = Me.PagarAbono_AqF
			objAqFeriasInfo.AntecipaDecTerc_AqF = Me.AntecipaDecTerc_AqF
			objAqFeriasInfo.AbonoAntesDepois_AqF = Me.AbonoAntesDepois_AqF
			objAqFeriasInfo.AbonoIntegral_AqF = Me.AbonoIntegral_AqF
			If Not MyBase.IsColumnNull("QtdeDiasTotal_AqF") Then
				objAqFeriasInfo.QtdeDiasTotal_AqF = Me.QtdeDiasTotal_AqF
			End If
			If Not MyBase.IsColumnNull("DataCad_AqF") Then
				objAqFeriasInfo.DataCad_AqF = Me.DataCad_AqF
			End If
			If Not MyBase.IsColumnNull("UsrCad_AqF") Then
				objAqFeriasInfo.UsrCad_AqF = Me.UsrCad_AqF
			End If
			If Not MyBase.IsColumnNull("DataAlt_AqF") Then
				objAqFeriasInfo.DataAlt_AqF = Me.DataAlt_AqF
			End If
			If Not MyBase.IsColumnNull("UsrAlt_AqF") Then
				objAqFeriasInfo.UsrAlt_AqF = Me.UsrAlt_AqF
			End If
		End If

		Return objAqFeriasInfo		
	End Function
#Region "Parameters"
	''' <summary>
	''' Builds the ADODB parameter for each column on every read, with the name prefixed by "@", a
	''' SQL type and a size. Names must stay "@" plus the column name, because INSERT and
	''' AddJoinCondition get column names by removing the "@".
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public class Parameters
		
		Public Shared ReadOnly Property NumCapRH_AqF() As Parameter
			Get
				' A size of 0 is passed for the fixed-size types. Only the two user columns give
				' an explicit length.
				Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_AqF", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataAnoAq_AqF() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAnoAq_AqF", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataIni_AqF() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataIni_AqF", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataFim_AqF() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataFim_AqF", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property QtdeDiasPend_AqF() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeDiasPend_AqF", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_AqF() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_AqF", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property PagarAbono_AqF() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PagarAbono_AqF", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property AntecipaDecTerc_AqF() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AntecipaDecTerc_AqF", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property AbonoAntesDepois_AqF() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AbonoAntesDepois_AqF", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property AbonoIntegral_AqF() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AbonoIntegral_AqF", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property QtdeDiasTotal_AqF() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@QtdeDiasTotal_AqF", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_AqF() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_AqF", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_AqF() As Parameter
			Get
				' Declared as VarChar with size 8, which sets the length limit for user values
				' sent through this parameter.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_AqF", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_AqF() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_AqF", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_AqF() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_AqF", SqlDbType.VarChar, 8)
			End Get
		End Property


	End Class
	#End Region	
	
	''' <summary>
	''' Holds one Field slot per column. Each typed property passes its slot to GetField together
	''' with the column name.
	''' </summary>
	Private fields as MyFields = New MyFields()
	Private Class MyFields
		Public Property NumCapRH_AqF  As Field
		Public Property DataAnoAq_AqF  As Field
		Public Property DataIni_AqF  As Field
		Public Property DataFim_AqF  As Field
		Public Property QtdeDiasPend_AqF  As Field
		Public Property Anexos_AqF  As Field
		Public Property PagarAbono_AqF  As Field
		Public Property AntecipaDecTerc_AqF  As Field
		Public Property AbonoAntesDepois_AqF  As Field
		Public Property AbonoIntegral_AqF  As Field
		Public Property QtdeDiasTotal_AqF  As Field
		Public Property DataCad_AqF  As Field
		Public Property UsrCad_AqF  As Field
		Public Property DataAlt_AqF  As Field
		Public Property UsrAlt_AqF  As Field


	End Class

End Class
