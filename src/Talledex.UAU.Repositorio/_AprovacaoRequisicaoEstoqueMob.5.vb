' Builds equality filters on the AprovacaoRequisicaoEstoqueMob columns for the entity's dynamic
' query. The entity's Where property lazily creates one WhereClause bound to it. Each column
' property on WhereClause asks the TearOff object to create a WhereParameter with that column's
' name and ADO parameter, which registers it on the entity's Query under QuerySource, and then
' caches it. Reading the same WhereClause property again returns the cached parameter without
' adding a second condition. WhereClauseReset drops every cache and flushes the query's where
' parameters, so the next reads start over.
Imports Microsoft.VisualBasic

Imports UAUADODB

Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _AprovacaoRequisicaoEstoqueMob

	#Region "Where Clause"
    ''' <summary>
    ''' Keeps a reference to its entity in _entity, and every condition is added to that entity's
    ''' Query and QuerySource.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created on first read and kept for the life of this clause, so all column properties
		''' share one TearOffWhereParameter.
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
		''' Unlike the WhereClause properties, every read of a property here creates a fresh
		''' WhereParameter and adds it to the query, so reading one twice adds that column's
		''' condition twice; code that needs a single condition per column goes through the cached
		''' WhereClause properties.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffWhereParameter

			#Region "TearOffWhereParameter"
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumAprovReqEst_apRest() As Talledex.UAU.DAL.WhereParameter
				Get
					' Each condition built here starts with the Equal operand.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumAprovReqEst_apRest, Parameters.NumAprovReqEst_apRest, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumReqEst_apRest() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumReqEst_apRest, Parameters.NumReqEst_apRest, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaReqEst_apRest() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.EmpresaReqEst_apRest, Parameters.EmpresaReqEst_apRest, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraReqEst_apRest() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ObraReqEst_apRest, Parameters.ObraReqEst_apRest, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObservacaoReqEst_apRest() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ObservacaoReqEst_apRest, Parameters.ObservacaoReqEst_apRest, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AprovadaReqEst_apRest() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.AprovadaReqEst_apRest, Parameters.AprovadaReqEst_apRest, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QuemAprovouReqEst_apRest() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.QuemAprovouReqEst_apRest, Parameters.QuemAprovouReqEst_apRest, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAprovReqEst_apRest() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataAprovReqEst_apRest, Parameters.DataAprovReqEst_apRest, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back reference used to reach the entity's Query and QuerySource; it is set once by
			''' the constructor.
			''' </summary>
			Private _clause as WhereClause
			#End Region	

		End Class
		#End Region	

		''' <summary>
		''' The first read registers a condition through TearOff and caches it, and later reads
		''' return that same parameter. For example, two reads before a WhereClauseReset add one
		''' condition, while a read after the reset adds a new one.
		''' </summary>
		Public ReadOnly Property NumAprovReqEst_apRest() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumAprovReqEst_apRest_W Is Nothing Then
					_NumAprovReqEst_apRest_W = TearOff.NumAprovReqEst_apRest
				End If
				Return _NumAprovReqEst_apRest_W
			End Get
		End Property

		Public ReadOnly Property NumReqEst_apRest() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumReqEst_apRest_W Is Nothing Then
					_NumReqEst_apRest_W = TearOff.NumReqEst_apRest
				End If
				Return _NumReqEst_apRest_W
			End Get
		End Property

		Public ReadOnly Property EmpresaReqEst_apRest() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _EmpresaReqEst_apRest_W Is Nothing Then
					_EmpresaReqEst_apRest_W = TearOff.EmpresaReqEst_apRest
				End If
				Return _EmpresaReqEst_apRest_W
			End Get
		End Property

		Public ReadOnly Property ObraReqEst_apRest() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ObraReqEst_apRest_W Is Nothing Then
					_ObraReqEst_apRest_W = TearOff.ObraReqEst_apRest
				End If
				Return _ObraReqEst_apRest_W
			End Get
		End Property

		Public ReadOnly Property ObservacaoReqEst_apRest() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _ObservacaoReqEst_apRest_W Is Nothing Then
					_ObservacaoReqEst_apRest_W = TearOff.ObservacaoReqEst_apRest
				End If
				Return _ObservacaoReqEst_apRest_W
			End Get
		End Property

		Public ReadOnly Property AprovadaReqEst_apRest() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _AprovadaReqEst_apRest_W Is Nothing Then
					_AprovadaReqEst_apRest_W = TearOff.AprovadaReqEst_apRest
				End If
				Return _AprovadaReqEst_apRest_W
			End Get
		End Property

		Public ReadOnly Property QuemAprovouReqEst_apRest() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _QuemAprovouReqEst_apRest_W Is Nothing Then
					_QuemAprovouReqEst_apRest_W = TearOff.QuemAprovouReqEst_apRest
				End If
				Return _QuemAprovouReqEst_apRest_W
			End Get
		End Property

		Public ReadOnly Property DataAprovReqEst_apRest() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DataAprovReqEst_apRest_W Is Nothing Then
					_DataAprovReqEst_apRest_W = TearOff.DataAprovReqEst_apRest
				End If
				Return _DataAprovReqEst_apRest_W
			End Get
		End Property

		''' <summary>
		''' Per-column caches; Nothing means no condition for that column has been registered since
		''' construction or the last WhereClauseReset.
		''' </summary>
		Private _NumAprovReqEst_apRest_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumReqEst_apRest_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _EmpresaReqEst_apRest_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ObraReqEst_apRest_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _ObservacaoReqEst_apRest_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _AprovadaReqEst_apRest_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _QuemAprovouReqEst_apRest_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DataAprovReqEst_apRest_W As Talledex.UAU.DAL.WhereParameter = Nothing

		''' <summary>
		''' Clears the caches and the query's where parameters together. Clearing only the caches
		''' would leave conditions in the query that the properties can no longer return; clearing
		''' only the query would leave the caches pointing at conditions it no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumAprovReqEst_apRest_W = Nothing
			_NumReqEst_apRest_W = Nothing
			_EmpresaReqEst_apRest_W = Nothing
			_ObraReqEst_apRest_W = Nothing
			_ObservacaoReqEst_apRest_W = Nothing
			_AprovadaReqEst_apRest_W = Nothing
			_QuemAprovouReqEst_apRest_W = Nothing
			_DataAprovReqEst_apRest_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity passed to the constructor; it must not be Nothing, since WhereClauseReset and
		''' the TearOff properties dereference it.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

	''' <summary>
	''' Created on first use with this entity and then kept, so conditions added through it
	''' accumulate on this entity's Query until WhereClauseReset.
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

End Class
