' Maps the ContaTributoParcela table onto a row-cursor entity built on SqlClientEntity. Typed and
' string properties read and write fields of the current row, while the nested WhereClause,
' AggregateClause and JoinClause builders register conditions and aggregates on the entity's Query
' before a load. Loads run through LoadAll or LoadByPrimaryKey. Writes run through
' GetInsertCommand, GetUpdateCommand and GetDeleteCommand, which share the definitions in
' Parameters and the column order fixed by CreateParameters. The info-object methods at the end
' validate required fields, copy values between an info object and the current row, and keep the
' loaded rows in step after a delete, with QuerySource from the constructor naming the table
' throughout.
Imports System
Imports System.Data
Imports System.Text

Imports System.Collections.Specialized

Imports UAUADODB

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Base entity for the ContaTributoParcela table, keyed by TipoCt_ctp, NumCt_ctp, AnoExercicio_ctp
''' and Parcela_ctp. The concrete ContaTributoParcela class derives from it. EmpresaProc_ctp,
''' ObraProc_ctp and NumProc_ctp are the only columns whose null state is carried between the row
''' and the info object.
''' </summary>
Public MustInherit Class _ContaTributoParcela
	Inherits SqlClientEntity

	''' <summary>
	''' One MyFields instance is created with the entity and handed, slot by slot, to GetField by
	''' every typed and string property, so all of them share the same per-column Field slots.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Stays Nothing until the Where property is first read, which creates the clause bound to this
	''' entity.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Stays Nothing until the Aggregate property is first read, which creates the clause bound to
	''' this entity.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing

#Region "Where Clause"

#Region "WhereClause"

    ''' <summary>
    ''' Builds filter conditions for this entity's query. Each column property registers its
    ''' condition on first read and returns that same object until WhereClauseReset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"

        ''' <summary>
        ''' Every read of a property here creates a new WhereParameter and adds it to the query.
        ''' Reading the same column twice therefore gives two separate conditions, for example a
        ''' lower and an upper bound on Vencimento_ctp.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off keeps its owning clause so each property can reach that clause's
            ''' entity, and through it the Query and QuerySource used to register conditions.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
	
		Public ReadOnly Property TipoCt_ctp() As WhereParameter
			Get 
				' The condition is created with Operand.Equal; the caller can change the comparison
				' on the returned object.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoCt_ctp, Parameters.TipoCt_ctp, WhereParameter.Operand.Equal)
				' The entity's QuerySource is passed along with the condition, so the constructor
				' must already have set the table name. Registration happens inside the getter, at
				' read time, and not later when a load runs.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Same pattern as TipoCt_ctp: a new WhereParameter with Operand.Equal is built from
		''' ColumnNames and Parameters for NumCt_ctp and registered on the Query on every read.
		''' </summary>
		Public ReadOnly Property NumCt_ctp() As WhereParameter
			Get 
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCt_ctp, Parameters.NumCt_ctp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AnoExercicio_ctp() As WhereParameter
			Get 
				Dim where As WhereParameter = New WhereParameter(ColumnNames.AnoExercicio_ctp, Parameters.AnoExercicio_ctp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Parcela_ctp() As WhereParameter
			Get 
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Parcela_ctp, Parameters.Parcela_ctp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' For a range on the due date, read this tear-off property twice and set a different
		''' comparison on each returned object. The cached WhereClause.Vencimento_ctp would hand
		''' back the first condition both times.
		''' </summary>
		Public ReadOnly Property Vencimento_ctp() As WhereParameter
			Get 
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Vencimento_ctp, Parameters.Vencimento_ctp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Valor_ctp() As WhereParameter
			Get 
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_ctp, Parameters.Valor_ctp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Situacao_ctp() As WhereParameter
			Get 
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Situacao_ctp, Parameters.Situacao_ctp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TotalParc_ctp() As WhereParameter
			Get 
				Dim where As WhereParameter = New WhereParameter(ColumnNames.TotalParc_ctp, Parameters.TotalParc_ctp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_ctp() As WhereParameter
			Get 
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ctp, Parameters.UsrCad_ctp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_ctp() As WhereParameter
			Get 
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ctp, Parameters.DataCad_ctp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Responsavel_ctp() As WhereParameter
			Get 
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Responsavel_ctp, Parameters.Responsavel_ctp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property GerarProc_ctp() As WhereParameter
			Get 
				Dim where As WhereParameter = New WhereParameter(ColumnNames.GerarProc_ctp, Parameters.GerarProc_ctp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Pagador_ctp() As WhereParameter
			Get 
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Pagador_ctp, Parameters.Pagador_ctp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' EmpresaProc_ctp binds through a SmallInt parameter, so a value given to this condition
		''' has to fit a Short, from -32768 to 32767.
		''' </summary>
		Public ReadOnly Property EmpresaProc_ctp() As WhereParameter
			Get 
				Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaProc_ctp, Parameters.EmpresaProc_ctp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraProc_ctp() As WhereParameter
			Get 
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraProc_ctp, Parameters.ObraProc_ctp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProc_ctp() As WhereParameter
			Get 
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_ctp, Parameters.NumProc_ctp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


			''' <summary>
			''' Set only by the constructor and never replaced. Every property goes through it to
			''' the clause's entity.
			''' </summary>
			Private _clause as WhereClause
        End Class
#End Region	

		''' <summary>
		''' The cached field makes repeated reads of this property refer to one condition instead of
		''' adding a new one each time. The same holds for every column property below.
		''' </summary>
		Public ReadOnly Property TipoCt_ctp() As WhereParameter 
			Get
				If _TipoCt_ctp_W Is Nothing Then
					' The first read goes through TearOff, so the condition is registered on the
					' Query at this moment. Later reads skip the tear-off and add nothing.
					_TipoCt_ctp_W = TearOff.TipoCt_ctp
				End If
				Return _TipoCt_ctp_W
			End Get
		End Property

		Public ReadOnly Property NumCt_ctp() As WhereParameter 
			Get
				If _NumCt_ctp_W Is Nothing Then
					_NumCt_ctp_W = TearOff.NumCt_ctp
				End If
				Return _NumCt_ctp_W
			End Get
		End Property

		Public ReadOnly Property AnoExercicio_ctp() As WhereParameter 
			Get
				If _AnoExercicio_ctp_W Is Nothing Then
					_AnoExercicio_ctp_W = TearOff.AnoExercicio_ctp
				End If
				Return _AnoExercicio_ctp_W
			End Get
		End Property

		Public ReadOnly Property Parcela_ctp() As WhereParameter 
			Get
				If _Parcela_ctp_W Is Nothing Then
					_Parcela_ctp_W = TearOff.Parcela_ctp
				End If
				Return _Parcela_ctp_W
			End Get
		End Property

		''' <summary>
		''' A second, separate condition on Vencimento_ctp, such as an upper bound, has to come from
		''' TearOff.Vencimento_ctp. Reading this property again returns the first condition.
		''' </summary>
		Public ReadOnly Property Vencimento_ctp() As WhereParameter 
			Get
				If _Vencimento_ctp_W Is Nothing Then
					_Vencimento_ctp_W = TearOff.Vencimento_ctp
				End If
				Return _Vencimento_ctp_W
			End Get
		End Property

		Public ReadOnly Property Valor_ctp() As WhereParameter 
			Get
				If _Valor_ctp_W Is Nothing Then
					_Valor_ctp_W = TearOff.Valor_ctp
				End If
				Return _Valor_ctp_W
			End Get
		End Property

		Public ReadOnly Property Situacao_ctp() As WhereParameter 
			Get
				If _Situacao_ctp_W Is Nothing Then
					_Situacao_ctp_W = TearOff.Situacao_ctp
				End If
				Return _Situacao_ctp_W
			End Get
		End Property

		Public ReadOnly Property TotalParc_ctp() As WhereParameter 
			Get
				If _TotalParc_ctp_W Is Nothing Then
					_TotalParc_ctp_W = TearOff.TotalParc_ctp
				End If
				Return _TotalParc_ctp_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ctp() As WhereParameter 
			Get
				If _UsrCad_ctp_W Is Nothing Then
					_UsrCad_ctp_W = TearOff.UsrCad_ctp
				End If
				Return _UsrCad_ctp_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ctp() As WhereParameter 
			Get
				If _DataCad_ctp_W Is Nothing Then
					_DataCad_ctp_W = TearOff.DataCad_ctp
				End If
				Return _DataCad_ctp_W
			End Get
		End Property

		Public ReadOnly Property Responsavel_ctp() As WhereParameter 
			Get
				If _Responsavel_ctp_W Is Nothing Then
					_Responsavel_ctp_W = TearOff.Responsavel_ctp
				End If
				Return _Responsavel_ctp_W
			End Get
		End Property

		Public ReadOnly Property GerarProc_ctp() As WhereParameter 
			Get
				If _GerarProc_ctp_W Is Nothing Then
					_GerarProc_ctp_W = TearOff.GerarProc_ctp
				End If
				Return _GerarProc_ctp_W
			End Get
		End Property

		Public ReadOnly Property Pagador_ctp() As WhereParameter 
			Get
				If _Pagador_ctp_W Is Nothing Then
					_Pagador_ctp_W = TearOff.Pagador_ctp
				End If
				Return _Pagador_ctp_W
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_ctp() As WhereParameter 
			Get
				If _EmpresaProc_ctp_W Is Nothing Then
					_EmpresaProc_ctp_W = TearOff.EmpresaProc_ctp
				End If
				Return _EmpresaProc_ctp_W
			End Get
		End Property

		Public ReadOnly Property ObraProc_ctp() As WhereParameter 
			Get
				If _ObraProc_ctp_W Is Nothing Then
					_ObraProc_ctp_W = TearOff.ObraProc_ctp
				End If
				Return _ObraProc_ctp_W
			End Get
		End Property

		Public ReadOnly Property NumProc_ctp() As WhereParameter 
			Get
				If _NumProc_ctp_W Is Nothing Then
					_NumProc_ctp_W = TearOff.NumProc_ctp
				End If
				Return _NumProc_ctp_W
			End Get
		End Property

		''' <summary>
		''' Nothing means no condition has been cached for that column yet. Each of the sixteen
		''' fields is filled only by its own property and emptied only by WhereClauseReset.
		''' </summary>
		Private _TipoCt_ctp_W As WhereParameter = Nothing
		Private _NumCt_ctp_W As WhereParameter = Nothing
		Private _AnoExercicio_ctp_W As WhereParameter = Nothing
		Private _Parcela_ctp_W As WhereParameter = Nothing
		Private _Vencimento_ctp_W As WhereParameter = Nothing
		Private _Valor_ctp_W As WhereParameter = Nothing
		Private _Situacao_ctp_W As WhereParameter = Nothing
		Private _TotalParc_ctp_W As WhereParameter = Nothing
		Private _UsrCad_ctp_W As WhereParameter = Nothing
		Private _DataCad_ctp_W As WhereParameter = Nothing
		Private _Responsavel_ctp_W As WhereParameter = Nothing
		Private _GerarProc_ctp_W As WhereParameter = Nothing
		Private _Pagador_ctp_W As WhereParameter = Nothing
		Private _EmpresaProc_ctp_W As WhereParameter = Nothing
		Private _ObraProc_ctp_W As WhereParameter = Nothing
		Private _NumProc_ctp_W As WhereParameter = Nothing

		''' <summary>
		''' Both halves are needed. Clearing only the cached fields would leave the old conditions
		''' in the query. Flushing only the query would let the cached properties keep returning
		''' conditions that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

		_TipoCt_ctp_W = Nothing
		_NumCt_ctp_W = Nothing
		_AnoExercicio_ctp_W = Nothing
		_Parcela_ctp_W = Nothing
		_Vencimento_ctp_W = Nothing
		_Valor_ctp_W = Nothing
		_Situacao_ctp_W = Nothing
		_TotalParc_ctp_W = Nothing
		_UsrCad_ctp_W = Nothing
		_DataCad_ctp_W = Nothing
		_Responsavel_ctp_W = Nothing
		_GerarProc_ctp_W = Nothing
		_Pagador_ctp_W = Nothing
		_EmpresaProc_ctp_W = Nothing
		_ObraProc_ctp_W = Nothing
		_NumProc_ctp_W = Nothing
				' Conditions added straight through TearOff are held only by the Query and by no
				' cached field, so this call is the only step in the reset that reaches them.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity passed in by the Where property. Both the tear-off and the reset reach the
		''' Query through it.
		''' </summary>
		Private _entity As BusinessEntity
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffWhereParameter = Nothing
		''' <summary>
		''' One tear-off per clause, created on first use and kept for the clause's lifetime.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' The tear-off holds no state of its own apart from the clause, so building it
				' once and reusing it changes nothing about which conditions get registered.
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
    ''' Same pattern as WhereClause, applied to aggregate columns. The cached properties register
    ''' once per column, while the TearOff properties add a new AggregateParameter on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

#Region "TearOff's"

        ''' <summary>
        ''' Unlike the where tear-off, these registrations pass no table name. AddAggregateParameter
        ''' receives only the new AggregateParameter.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

		Public ReadOnly Property TipoCt_ctp() As AggregateParameter
			Get
				' The aggregate is built from the column name and its typed parameter only, with
				' no operand. The local variable is named where, but it holds an
				' AggregateParameter.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoCt_ctp, Parameters.TipoCt_ctp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCt_ctp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCt_ctp, Parameters.NumCt_ctp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AnoExercicio_ctp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AnoExercicio_ctp, Parameters.AnoExercicio_ctp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Parcela_ctp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Parcela_ctp, Parameters.Parcela_ctp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Vencimento_ctp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Vencimento_ctp, Parameters.Vencimento_ctp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Valor_ctp binds through an adDouble parameter, matching the Double typed property, so an
		''' aggregate over it works on the same numeric type the entity exposes.
		''' </summary>
		Public ReadOnly Property Valor_ctp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_ctp, Parameters.Valor_ctp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Situacao_ctp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Situacao_ctp, Parameters.Situacao_ctp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TotalParc_ctp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TotalParc_ctp, Parameters.TotalParc_ctp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_ctp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ctp, Parameters.UsrCad_ctp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_ctp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ctp, Parameters.DataCad_ctp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Responsavel_ctp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Responsavel_ctp, Parameters.Responsavel_ctp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property GerarProc_ctp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.GerarProc_ctp, Parameters.GerarProc_ctp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Pagador_ctp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Pagador_ctp, Parameters.Pagador_ctp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_ctp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaProc_ctp, Parameters.EmpresaProc_ctp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraProc_ctp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraProc_ctp, Parameters.ObraProc_ctp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProc_ctp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_ctp, Parameters.NumProc_ctp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
        End Class
#End Region


		''' <summary>
		''' The first read registers one aggregate for the column through TearOff. Every later read
		''' returns that same object until AggregateClauseReset empties the field.
		''' </summary>
		Public ReadOnly Property TipoCt_ctp() As AggregateParameter
			Get
				If _TipoCt_ctp_W Is Nothing Then
					_TipoCt_ctp_W = TearOff.TipoCt_ctp
				End If
				Return _TipoCt_ctp_W
			End Get
		End Property

		Public ReadOnly Property NumCt_ctp() As AggregateParameter
			Get
				If _NumCt_ctp_W Is Nothing Then
					_NumCt_ctp_W = TearOff.NumCt_ctp
				End If
				Return _NumCt_ctp_W
			End Get
		End Property

		Public ReadOnly Property AnoExercicio_ctp() As AggregateParameter
			Get
				If _AnoExercicio_ctp_W Is Nothing Then
					_AnoExercicio_ctp_W = TearOff.AnoExercicio_ctp
				End If
				Return _AnoExercicio_ctp_W
			End Get
		End Property

		Public ReadOnly Property Parcela_ctp() As AggregateParameter
			Get
				If _Parcela_ctp_W Is Nothing Then
					_Parcela_ctp_W = TearOff.Parcela_ctp
				End If
				Return _Parcela_ctp_W
			End Get
		End Property

		Public ReadOnly Property Vencimento_ctp() As AggregateParameter
			Get
				If _Vencimento_ctp_W Is Nothing Then
					_Vencimento_ctp_W = TearOff.Vencimento_ctp
				End If
				Return _Vencimento_ctp_W
			End Get
		End Property

		Public ReadOnly Property Valor_ctp() As AggregateParameter
			Get
				If _Valor_ctp_W Is Nothing Then
					_Valor_ctp_W = TearOff.Valor_ctp
				End If
				Return _Valor_ctp_W
			End Get
		End Property

		Public ReadOnly Property Situacao_ctp() As AggregateParameter
			Get
				If _Situacao_ctp_W Is Nothing Then
					_Situacao_ctp_W = TearOff.Situacao_ctp
				End If
				Return _Situacao_ctp_W
			End Get
		End Property

		Public ReadOnly Property TotalParc_ctp() As AggregateParameter
			Get
				If _TotalParc_ctp_W Is Nothing Then
					_TotalParc_ctp_W = TearOff.TotalParc_ctp
				End If
				Return _TotalParc_ctp_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ctp() As AggregateParameter
			Get
				If _UsrCad_ctp_W Is Nothing Then
					_UsrCad_ctp_W = TearOff.UsrCad_ctp
				End If
				Return _UsrCad_ctp_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ctp() As AggregateParameter
			Get
				If _DataCad_ctp_W Is Nothing Then
					_DataCad_ctp_W = TearOff.DataCad_ctp
				End If
				Return _DataCad_ctp_W
			End Get
		End Property

		Public ReadOnly Property Responsavel_ctp() As AggregateParameter
			Get
				If _Responsavel_ctp_W Is Nothing Then
					_Responsavel_ctp_W = TearOff.Responsavel_ctp
				End If
				Return _Responsavel_ctp_W
			End Get
		End Property

		Public ReadOnly Property GerarProc_ctp() As AggregateParameter
			Get
				If _GerarProc_ctp_W Is Nothing Then
					_GerarProc_ctp_W = TearOff.GerarProc_ctp
				End If
				Return _GerarProc_ctp_W
			End Get
		End Property

		Public ReadOnly Property Pagador_ctp() As AggregateParameter
			Get
				If _Pagador_ctp_W Is Nothing Then
					_Pagador_ctp_W = TearOff.Pagador_ctp
				End If
				Return _Pagador_ctp_W
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_ctp() As AggregateParameter
			Get
				If _EmpresaProc_ctp_W Is Nothing Then
					_EmpresaProc_ctp_W = TearOff.EmpresaProc_ctp
				End If
				Return _EmpresaProc_ctp_W
			End Get
		End Property

		Public ReadOnly Property ObraProc_ctp() As AggregateParameter
			Get
				If _ObraProc_ctp_W Is Nothing Then
					_ObraProc_ctp_W = TearOff.ObraProc_ctp
				End If
				Return _ObraProc_ctp_W
			End Get
		End Property

		Public ReadOnly Property NumProc_ctp() As AggregateParameter
			Get
				If _NumProc_ctp_W Is Nothing Then
					_NumProc_ctp_W = TearOff.NumProc_ctp
				End If
				Return _NumProc_ctp_W
			End Get
		End Property

		''' <summary>
		''' These fields reuse the _W names of the WhereClause fields but hold AggregateParameter
		''' objects. The two sets belong to different classes and are reset by different methods.
		''' </summary>
		Private _TipoCt_ctp_W As AggregateParameter = Nothing
		Private _NumCt_ctp_W As AggregateParameter = Nothing
		Private _AnoExercicio_ctp_W As AggregateParameter = Nothing
		Private _Parcela_ctp_W As AggregateParameter = Nothing
		Private _Vencimento_ctp_W As AggregateParameter = Nothing
		Private _Valor_ctp_W As AggregateParameter = Nothing
		Private _Situacao_ctp_W As AggregateParameter = Nothing
		Private _TotalParc_ctp_W As AggregateParameter = Nothing
		Private _UsrCad_ctp_W As AggregateParameter = Nothing
		Private _DataCad_ctp_W As AggregateParameter = Nothing
		Private _Responsavel_ctp_W As AggregateParameter = Nothing
		Private _GerarProc_ctp_W As AggregateParameter = Nothing
		Private _Pagador_ctp_W As AggregateParameter = Nothing
		Private _EmpresaProc_ctp_W As AggregateParameter = Nothing
		Private _ObraProc_ctp_W As AggregateParameter = Nothing
		Private _NumProc_ctp_W As AggregateParameter = Nothing

		''' <summary>
		''' As with WhereClauseReset, the cached fields and the query's aggregate list must be
		''' cleared together, or the cache and the query disagree.
		''' </summary>
		Public Sub AggregateClauseReset()

		_TipoCt_ctp_W = Nothing
		_NumCt_ctp_W = Nothing
		_AnoExercicio_ctp_W = Nothing
		_Parcela_ctp_W = Nothing
		_Vencimento_ctp_W = Nothing
		_Valor_ctp_W = Nothing
		_Situacao_ctp_W = Nothing
		_TotalParc_ctp_W = Nothing
		_UsrCad_ctp_W = Nothing
		_DataCad_ctp_W = Nothing
		_Responsavel_ctp_W = Nothing
		_GerarProc_ctp_W = Nothing
		_Pagador_ctp_W = Nothing
		_EmpresaProc_ctp_W = Nothing
		_ObraProc_ctp_W = Nothing
		_NumProc_ctp_W = Nothing
				' Aggregates added straight through TearOff live only in the Query's aggregate
				' list. This flush is the step here that removes them.
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' The entity given by the Aggregate property, through which every registration and the
		''' flush reach the Query.
		''' </summary>
		Private _entity As BusinessEntity
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffAggregateParameter = Nothing
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' Created on first use and kept, like the where tear-off. It holds nothing beyond
				' the clause reference.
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
	''' Wraps one JoinParameter taken from Joins. The conditions live in that JoinParameter's
	''' JoinConditions, keyed by column text, so separate JoinClause wrappers for the same alias
	''' reach the same conditions.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
    Public Class JoinClause

		''' <summary>
		''' The wrapper keeps this JoinParameter plus its own cached conditions and tear-off.
		''' Dropping a wrapper loses only those caches, while the conditions stay in the
		''' JoinParameter.
		''' </summary>
		Public Sub New(JParameter As JoinParameter)

			Me._joinparameter = JParameter

		End Sub

		''' <summary>
		''' Passes the column name through unchanged to the JoinParameter, which records it as a
		''' result column taken from the joined table.
		''' </summary>
		Public Sub AddResultColumn(columnName As String)

			Me._joinparameter.AddResultColumnFromJoinedTable(columnName)

		End Sub

		''' <summary>
		''' Clears only the result columns taken from the joined table. Join conditions and this
		''' wrapper's cached fields are left as they are.
		''' </summary>
		Public Sub ClearResultColumn()

			Me._joinparameter.ClearResultColumnFromJoinedTable()

		End Sub

		''' <summary>
		''' The shared JoinConditions and this wrapper's sixteen cached fields are cleared together.
		''' A JoinClause built separately for the same alias keeps its own cached fields. The
		''' tear-off is kept, since it caches nothing.
		''' </summary>
		Protected Sub ClearJoinConditions()

			Me._joinparameter.JoinConditions.Clear()
			Me._TipoCt_ctp_J = Nothing
			Me._NumCt_ctp_J = Nothing
			Me._AnoExercicio_ctp_J = Nothing
			Me._Parcela_ctp_J = Nothing
			Me._Vencimento_ctp_J = Nothing
			Me._Valor_ctp_J = Nothing
			Me._Situacao_ctp_J = Nothing
			Me._TotalParc_ctp_J = Nothing
			Me._UsrCad_ctp_J = Nothing
			Me._DataCad_ctp_J = Nothing
			Me._Responsavel_ctp_J = Nothing
			Me._GerarProc_ctp_J = Nothing
			Me._Pagador_ctp_J = Nothing
			Me._EmpresaProc_ctp_J = Nothing
			Me._ObraProc_ctp_J = Nothing
			Me._NumProc_ctp_J = Nothing

		End Sub

		''' <summary>
		''' Returns the condition stored under the left-hand column text, or creates and registers
		''' it. When a condition with that key already exists, it is returned unchanged and the
		''' Operand argument has no effect on it.
		''' </summary>
		Public Function AddJoinCondition(fromJoinClause As JoinClause, columnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = 1) As JoinCondition

			Dim fromColumnName As String

			' VB names are case-insensitive, so FromJoinClause here is the fromJoinClause
			' argument.
			If FromJoinClause Is Nothing Then

				' The bare name is the same key the TearOff properties use. So
				' AddJoinCondition(Nothing, Parameters.NumCt_ctp) and TearOff.NumCt_ctp return the
				' same condition once either one has created it.
				fromColumnName = columnParameter.Name.Replace("@", "")

			Else

				' With a fromJoinClause whose JoinedAlias is "a" and the parameter @Valor_ctp, the
				' key becomes "[a].[Valor_ctp]". The alias and the name are each wrapped in
				' brackets and joined by a dot.
				fromColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & "." & "[" & columnParameter.Name.Replace("@", "") & "]"

			End If

				Dim clause As JoinCondition

				' The lookup uses the exact text built above. The same column reached with and
				' without a fromJoinClause therefore gives two different conditions.
				If Me._joinparameter.JoinConditions.ContainsKey(fromColumnName) Then

					clause = Me._joinparameter.JoinConditions(fromColumnName)

				Else

					' The new condition gets an empty third argument and Nothing for the last two.
					' The tear-off conditions instead pass Operand.Equal and the table name
					' ContaTributoParcela as their last argument.
					clause = New JoinCondition(fromColumnName, columnParameter, "", Operand, False, Nothing, Nothing)
					Me._joinparameter.AddJoinCondition(clause)

				End If

				' Either branch returns the object held in JoinConditions, so a caller that
				' changes it is changing the stored condition.
				Return clause


		End Function

		''' <summary>
		''' Per-wrapper caches of the conditions returned by the column properties below. Only
		''' ClearJoinConditions sets them back to Nothing.
		''' </summary>
		Private _TipoCt_ctp_J As JoinCondition = Nothing
		Private _NumCt_ctp_J As JoinCondition = Nothing
		Private _AnoExercicio_ctp_J As JoinCondition = Nothing
		Private _Parcela_ctp_J As JoinCondition = Nothing
		Private _Vencimento_ctp_J As JoinCondition = Nothing
		Private _Valor_ctp_J As JoinCondition = Nothing
		Private _Situacao_ctp_J As JoinCondition = Nothing
		Private _TotalParc_ctp_J As JoinCondition = Nothing
		Private _UsrCad_ctp_J As JoinCondition = Nothing
		Private _DataCad_ctp_J As JoinCondition = Nothing
		Private _Responsavel_ctp_J As JoinCondition = Nothing
		Private _GerarProc_ctp_J As JoinCondition = Nothing
		Private _Pagador_ctp_J As JoinCondition = Nothing
		Private _EmpresaProc_ctp_J As JoinCondition = Nothing
		Private _ObraProc_ctp_J As JoinCondition = Nothing
		Private _NumProc_ctp_J As JoinCondition = Nothing


		''' <summary>
		''' This cache belongs to one wrapper, and JoinsProxy builds a new wrapper on every lookup.
		''' The keyed search in TearOff still finds a condition that was created through another
		''' wrapper.
		''' </summary>
		Public ReadOnly Property TipoCt_ctp() As JoinCondition
			Get 
				If Not (Me._TipoCt_ctp_J Is Nothing) Then
					Return Me._TipoCt_ctp_J
				End If 
				' If the condition was already created through another wrapper or through
				' AddJoinCondition(Nothing, ...), TearOff finds it in JoinConditions, and this
				' field just caches that same object.
				Me._TipoCt_ctp_J = Me.TearOff.TipoCt_ctp
				Return Me._TipoCt_ctp_J
			End Get
		End Property

		Public ReadOnly Property NumCt_ctp() As JoinCondition
			Get 
				If Not (Me._NumCt_ctp_J Is Nothing) Then
					Return Me._NumCt_ctp_J
				End If 
				Me._NumCt_ctp_J = Me.TearOff.NumCt_ctp
				Return Me._NumCt_ctp_J
			End Get
		End Property

		Public ReadOnly Property AnoExercicio_ctp() As JoinCondition
			Get 
				If Not (Me._AnoExercicio_ctp_J Is Nothing) Then
					Return Me._AnoExercicio_ctp_J
				End If 
				Me._AnoExercicio_ctp_J = Me.TearOff.AnoExercicio_ctp
				Return Me._AnoExercicio_ctp_J
			End Get
		End Property

		Public ReadOnly Property Parcela_ctp() As JoinCondition
			Get 
				If Not (Me._Parcela_ctp_J Is Nothing) Then
					Return Me._Parcela_ctp_J
				End If 
				Me._Parcela_ctp_J = Me.TearOff.Parcela_ctp
				Return Me._Parcela_ctp_J
			End Get
		End Property

		Public ReadOnly Property Vencimento_ctp() As JoinCondition
			Get 
				If Not (Me._Vencimento_ctp_J Is Nothing) Then
					Return Me._Vencimento_ctp_J
				End If 
				Me._Vencimento_ctp_J = Me.TearOff.Vencimento_ctp
				Return Me._Vencimento_ctp_J
			End Get
		End Property

		Public ReadOnly Property Valor_ctp() As JoinCondition
			Get 
				If Not (Me._Valor_ctp_J Is Nothing) Then
					Return Me._Valor_ctp_J
				End If 
				Me._Valor_ctp_J = Me.TearOff.Valor_ctp
				Return Me._Valor_ctp_J
			End Get
		End Property

		Public ReadOnly Property Situacao_ctp() As JoinCondition
			Get 
				If Not (Me._Situacao_ctp_J Is Nothing) Then
					Return Me._Situacao_ctp_J
				End If 
				Me._Situacao_ctp_J = Me.TearOff.Situacao_ctp
				Return Me._Situacao_ctp_J
			End Get
		End Property

		Public ReadOnly Property TotalParc_ctp() As JoinCondition
			Get 
				If Not (Me._TotalParc_ctp_J Is Nothing) Then
					Return Me._TotalParc_ctp_J
				End If 
				Me._TotalParc_ctp_J = Me.TearOff.TotalParc_ctp
				Return Me._TotalParc_ctp_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_ctp() As JoinCondition
			Get 
				If Not (Me._UsrCad_ctp_J Is Nothing) Then
					Return Me._UsrCad_ctp_J
				End If 
				Me._UsrCad_ctp_J = Me.TearOff.UsrCad_ctp
				Return Me._UsrCad_ctp_J
			End Get
		End Property

		Public ReadOnly Property DataCad_ctp() As JoinCondition
			Get 
				If Not (Me._DataCad_ctp_J Is Nothing) Then
					Return Me._DataCad_ctp_J
				End If 
				Me._DataCad_ctp_J = Me.TearOff.DataCad_ctp
				Return Me._DataCad_ctp_J
			End Get
		End Property

		Public ReadOnly Property Responsavel_ctp() As JoinCondition
			Get 
				If Not (Me._Responsavel_ctp_J Is Nothing) Then
					Return Me._Responsavel_ctp_J
				End If 
				Me._Responsavel_ctp_J = Me.TearOff.Responsavel_ctp
				Return Me._Responsavel_ctp_J
			End Get
		End Property

		Public ReadOnly Property GerarProc_ctp() As JoinCondition
			Get 
				If Not (Me._GerarProc_ctp_J Is Nothing) Then
					Return Me._GerarProc_ctp_J
				End If 
				Me._GerarProc_ctp_J = Me.TearOff.GerarProc_ctp
				Return Me._GerarProc_ctp_J
			End Get
		End Property

		Public ReadOnly Property Pagador_ctp() As JoinCondition
			Get 
				If Not (Me._Pagador_ctp_J Is Nothing) Then
					Return Me._Pagador_ctp_J
				End If 
				Me._Pagador_ctp_J = Me.TearOff.Pagador_ctp
				Return Me._Pagador_ctp_J
			End Get
		End Property

		''' <summary>
		''' EmpresaProc_ctp follows the same lookup as the other columns. Its condition binds a
		''' SmallInt parameter, matching the Short typed property.
		''' </summary>
		Public ReadOnly Property EmpresaProc_ctp() As JoinCondition
			Get 
				If Not (Me._EmpresaProc_ctp_J Is Nothing) Then
					Return Me._EmpresaProc_ctp_J
				End If 
				Me._EmpresaProc_ctp_J = Me.TearOff.EmpresaProc_ctp
				Return Me._EmpresaProc_ctp_J
			End Get
		End Property

		Public ReadOnly Property ObraProc_ctp() As JoinCondition
			Get 
				If Not (Me._ObraProc_ctp_J Is Nothing) Then
					Return Me._ObraProc_ctp_J
				End If 
				Me._ObraProc_ctp_J = Me.TearOff.ObraProc_ctp
				Return Me._ObraProc_ctp_J
			End Get
		End Property

		Public ReadOnly Property NumProc_ctp() As JoinCondition
			Get 
				If Not (Me._NumProc_ctp_J Is Nothing) Then
					Return Me._NumProc_ctp_J
				End If 
				Me._NumProc_ctp_J = Me.TearOff.NumProc_ctp
				Return Me._NumProc_ctp_J
			End Get
		End Property


		''' <summary>
		''' The JoinParameter taken from Joins. Result columns and join conditions for this alias
		''' are all stored in it.
		''' </summary>
		Private _joinparameter As JoinParameter
		''' <summary>
		''' The tear-off is built from the JoinParameter itself, not from this wrapper, so the
		''' conditions it creates go straight into the shared JoinConditions.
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
		''' Nothing until TearOff is first read. It is not reset by ClearJoinConditions.
		''' </summary>
		Private _tearOff As TearOffJoinParameter = Nothing

		''' <summary>
		''' Each property finds the condition by its plain column name, or creates and registers it.
		''' Repeated reads never add a second condition for the same column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)> _
		Public class TearOffJoinParameter

			''' <summary>
			''' The parameter is named clause but is the JoinParameter whose JoinConditions
			''' dictionary every property searches and fills.
			''' </summary>
			Public Sub New(clause As JoinParameter)
				Me._clause = clause
			End Sub
		

		Public ReadOnly Property TipoCt_ctp() As JoinCondition
			Get
				Dim param As JoinCondition
				' The key is the bare column name with no alias brackets. It never equals a key
				' that AddJoinCondition builds from a fromJoinClause, which always carries
				' brackets and a dot.
				If Me._clause.JoinConditions.ContainsKey("TipoCt_ctp") Then
					param = Me._clause.JoinConditions("TipoCt_ctp")
				Else
					' A new condition starts with Operand.Equal and names ContaTributoParcela as
					' its last argument. It is stored under the same bare name that was searched
					' for, so the next read finds it.
					param = New JoinCondition("TipoCt_ctp", Parameters.TipoCt_ctp, "", WhereParameter.Operand.Equal, False, Nothing, "ContaTributoParcela")
					Me._clause.AddJoinCondition(param)
				End If
				Return param
			End Get
		End Property

		Public ReadOnly Property NumCt_ctp() As JoinCondition
			Get
				Dim param As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("NumCt_ctp") Then
					param = Me._clause.JoinConditions("NumCt_ctp")
				Else
					param = New JoinCondition("NumCt_ctp", Parameters.NumCt_ctp, "", WhereParameter.Operand.Equal, False, Nothing, "ContaTributoParcela")
					Me._clause.AddJoinCondition(param)
				End If
				Return param
			End Get
		End Property

		Public ReadOnly Property AnoExercicio_ctp() As JoinCondition
			Get
				Dim param As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("AnoExercicio_ctp") Then
					param = Me._clause.JoinConditions("AnoExercicio_ctp")
				Else
					param = New JoinCondition("AnoExercicio_ctp", Parameters.AnoExercicio_ctp, "", WhereParameter.Operand.Equal, False, Nothing, "ContaTributoParcela")
					Me._clause.AddJoinCondition(param)
				End If
				Return param
			End Get
		End Property

		Public ReadOnly Property Parcela_ctp() As JoinCondition
			Get
				Dim param As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Parcela_ctp") Then
					param = Me._clause.JoinConditions("Parcela_ctp")
				Else
					param = New JoinCondition("Parcela_ctp", Parameters.Parcela_ctp, "", WhereParameter.Operand.Equal, False, Nothing, "ContaTributoParcela")
					Me._clause.AddJoinCondition(param)
				End If
				Return param
			End Get
		End Property

		Public ReadOnly Property Vencimento_ctp() As JoinCondition
			Get
				Dim param As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Vencimento_ctp") Then
					param = Me._clause.JoinConditions("Vencimento_ctp")
				Else
					param = New JoinCondition("Vencimento_ctp", Parameters.Vencimento_ctp, "", WhereParameter.Operand.Equal, False, Nothing, "ContaTributoParcela")
					Me._clause.AddJoinCondition(param)
				End If
				Return param
			End Get
		End Property

		Public ReadOnly Property Valor_ctp() As JoinCondition
			Get
				Dim param As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Valor_ctp") Then
					param = Me._clause.JoinConditions("Valor_ctp")
				Else
					param = New JoinCondition("Valor_ctp", Parameters.Valor_ctp, "", WhereParameter.Operand.Equal, False, Nothing, "ContaTributoParcela")
					Me._clause.AddJoinCondition(param)
				End If
				Return param
			End Get
		End Property

		Public ReadOnly Property Situacao_ctp() As JoinCondition
			Get
				Dim param As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Situacao_ctp") Then
					param = Me._clause.JoinConditions("Situacao_ctp")
				Else
					param = New JoinCondition("Situacao_ctp", Parameters.Situacao_ctp, "", WhereParameter.Operand.Equal, False, Nothing, "ContaTributoParcela")
					Me._clause.AddJoinCondition(param)
				End If
				Return param
			End Get
		End Property

		Public ReadOnly Property TotalParc_ctp() As JoinCondition
			Get
				Dim param As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("TotalParc_ctp") Then
					param = Me._clause.JoinConditions("TotalParc_ctp")
				Else
					param = New JoinCondition("TotalParc_ctp", Parameters.TotalParc_ctp, "", WhereParameter.Operand.Equal, False, Nothing, "ContaTributoParcela")
					Me._clause.AddJoinCondition(param)
				End If
				Return param
			End Get
		End Property

		Public ReadOnly Property UsrCad_ctp() As JoinCondition
			Get
				Dim param As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("UsrCad_ctp") Then
					param = Me._clause.JoinConditions("UsrCad_ctp")
				Else
					param = New JoinCondition("UsrCad_ctp", Parameters.UsrCad_ctp, "", WhereParameter.Operand.Equal, False, Nothing, "ContaTributoParcela")
					Me._clause.AddJoinCondition(param)
				End If
				Return param
			End Get
		End Property

		Public ReadOnly Property DataCad_ctp() As JoinCondition
			Get
				Dim param As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("DataCad_ctp") Then
					param = Me._clause.JoinConditions("DataCad_ctp")
				Else
					param = New JoinCondition("DataCad_ctp", Parameters.DataCad_ctp, "", WhereParameter.Operand.Equal, False, Nothing, "ContaTributoParcela")
					Me._clause.AddJoinCondition(param)
				End If
				Return param
			End Get
		End Property

		Public ReadOnly Property Responsavel_ctp() As JoinCondition
			Get
				Dim param As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Responsavel_ctp") Then
					param = Me._clause.JoinConditions("Responsavel_ctp")
				Else
					param = New JoinCondition("Responsavel_ctp", Parameters.Responsavel_ctp, "", WhereParameter.Operand.Equal, False, Nothing, "ContaTributoParcela")
					Me._clause.AddJoinCondition(param)
				End If
				Return param
			End Get
		End Property

		Public ReadOnly Property GerarProc_ctp() As JoinCondition
			Get
				Dim param As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("GerarProc_ctp") Then
					param = Me._clause.JoinConditions("GerarProc_ctp")
				Else
					param = New JoinCondition("GerarProc_ctp", Parameters.GerarProc_ctp, "", WhereParameter.Operand.Equal, False, Nothing, "ContaTributoParcela")
					Me._clause.AddJoinCondition(param)
				End If
				Return param
			End Get
		End Property

		Public ReadOnly Property Pagador_ctp() As JoinCondition
			Get
				Dim param As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Pagador_ctp") Then
					param = Me._clause.JoinConditions("Pagador_ctp")
				Else
					param = New JoinCondition("Pagador_ctp", Parameters.Pagador_ctp, "", WhereParameter.Operand.Equal, False, Nothing, "ContaTributoParcela")
					Me._clause.AddJoinCondition(param)
				End If
				Return param
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_ctp() As JoinCondition
			Get
				Dim param As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("EmpresaProc_ctp") Then
					param = Me._clause.JoinConditions("EmpresaProc_ctp")
				Else
					param = New JoinCondition("EmpresaProc_ctp", Parameters.EmpresaProc_ctp, "", WhereParameter.Operand.Equal, False, Nothing, "ContaTributoParcela")
					Me._clause.AddJoinCondition(param)
				End If
				Return param
			End Get
		End Property

		Public ReadOnly Property ObraProc_ctp() As JoinCondition
			Get
				Dim param As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("ObraProc_ctp") Then
					param = Me._clause.JoinConditions("ObraProc_ctp")
				Else
					param = New JoinCondition("ObraProc_ctp", Parameters.ObraProc_ctp, "", WhereParameter.Operand.Equal, False, Nothing, "ContaTributoParcela")
					Me._clause.AddJoinCondition(param)
				End If
				Return param
			End Get
		End Property

		Public ReadOnly Property NumProc_ctp() As JoinCondition
			Get
				Dim param As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("NumProc_ctp") Then
					param = Me._clause.JoinConditions("NumProc_ctp")
				Else
					' NumProc_ctp follows the same find-or-create rule. Its condition binds an Int
					' parameter, matching the Integer typed property.
					param = New JoinCondition("NumProc_ctp", Parameters.NumProc_ctp, "", WhereParameter.Operand.Equal, False, Nothing, "ContaTributoParcela")
					Me._clause.AddJoinCondition(param)
				End If
				Return param
			End Get
		End Property

		''' <summary>
		''' The JoinParameter given by the JoinClause. It is the only state this tear-off holds.
		''' </summary>
		Private _clause as JoinParameter
	
		End Class

	End Class


#End Region

#End Region	

#Region "Parameters"
    ''' <summary>
    ''' Each property runs CriaADODBAParameter on every read; nothing in this class keeps the
    ''' created parameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class Parameters 
		
		''' <summary>
		''' Parameter names carry the "@" prefix. GetInsertCommand and AddJoinCondition strip it to
		''' get the column name, so each name must equal its column name once the "@" is removed.
		''' </summary>
		Public Shared ReadOnly Property TipoCt_ctp As UAUADODB.Parameter
			Get
				' TinyInt holds 0 to 255, the same range as the Byte typed property and the Byte
				' key argument of LoadByPrimaryKey.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoCt_ctp", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCt_ctp As UAUADODB.Parameter
			Get
				' An Int parameter, matching the Int32 key argument and the Integer typed property
				' for NumCt_ctp.
				Return UAUADODBUtil.CriaADODBAParameter("@NumCt_ctp", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property AnoExercicio_ctp As UAUADODB.Parameter
			Get
				' AnoExercicio_ctp is built from an ADO DataTypeEnum value with two trailing
				' numbers, not from a SqlDbType. Its typed property and the LoadByPrimaryKey
				' argument are Double to match.
				Return UAUADODBUtil.CriaADODBAParameter("@AnoExercicio_ctp", DataTypeEnum.adDouble, 4, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Parcela_ctp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Parcela_ctp", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Vencimento_ctp As UAUADODB.Parameter
			Get
				' Vencimento_ctp and DataCad_ctp both bind as DateTime, matching the DateTime
				' typed properties that ValidaDadosNotNull checks.
				Return UAUADODBUtil.CriaADODBAParameter("@Vencimento_ctp", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Valor_ctp As UAUADODB.Parameter
			Get
				' Valor_ctp and TotalParc_ctp use the same adDouble form as AnoExercicio_ctp, with
				' the same pair of trailing numbers for both, and both map to Double typed
				' properties.
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_ctp", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Situacao_ctp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Situacao_ctp", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TotalParc_ctp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TotalParc_ctp", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_ctp As UAUADODB.Parameter
			Get
				' UsrCad_ctp is a VarChar parameter created with 8 as its third argument.
				' ObraProc_ctp uses the same form with 5.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ctp", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_ctp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ctp", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Responsavel_ctp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Responsavel_ctp", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property GerarProc_ctp As UAUADODB.Parameter
			Get
				' A Bit parameter, matching the Boolean typed property GerarProc_ctp.
				Return UAUADODBUtil.CriaADODBAParameter("@GerarProc_ctp", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Pagador_ctp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Pagador_ctp", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaProc_ctp As UAUADODB.Parameter
			Get
				' SmallInt holds -32768 to 32767, the range of the Short typed property
				' EmpresaProc_ctp.
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaProc_ctp", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ObraProc_ctp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraProc_ctp", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumProc_ctp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc_ctp", SqlDbType.Int, 0)
			End Get
		End Property


	End Class
#End Region	

#Region "ColumnNames"

    ''' <summary>
    ''' Constant column names used by the typed properties, tear-offs and parameters. This class is
    ''' hidden from COM, so ContaTributoParcelaColumnNames exposes the same strings to COM callers
    ''' as properties.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public class ColumnNames
		
		''' <summary>
		''' Each constant equals its own name. The typed properties, the s_ properties and
		''' GetInfoData pass the same text as string literals instead of these constants, so
		''' renaming a column means changing both places.
		''' </summary>
		Public Const TipoCt_ctp As String = "TipoCt_ctp"
		Public Const NumCt_ctp As String = "NumCt_ctp"
		Public Const AnoExercicio_ctp As String = "AnoExercicio_ctp"
		Public Const Parcela_ctp As String = "Parcela_ctp"
		Public Const Vencimento_ctp As String = "Vencimento_ctp"
		Public Const Valor_ctp As String = "Valor_ctp"
		Public Const Situacao_ctp As String = "Situacao_ctp"
		Public Const TotalParc_ctp As String = "TotalParc_ctp"
		Public Const UsrCad_ctp As String = "UsrCad_ctp"
		Public Const DataCad_ctp As String = "DataCad_ctp"
		Public Const Responsavel_ctp As String = "Responsavel_ctp"
		Public Const GerarProc_ctp As String = "GerarProc_ctp"
		Public Const Pagador_ctp As String = "Pagador_ctp"
		Public Const EmpresaProc_ctp As String = "EmpresaProc_ctp"
		Public Const ObraProc_ctp As String = "ObraProc_ctp"
		Public Const NumProc_ctp As String = "NumProc_ctp"


	End Class
#End Region	

#Region "MyFields"

	''' <summary>
	''' One Field slot per column, used only by the typed properties through GetField.
	''' </summary>
	Private Class MyFields

		''' <summary>
		''' Each slot starts as Nothing and is reached only through the matching property below,
		''' which GetField receives together with the column name.
		''' </summary>
		Private _TipoCt_ctp As UAUADODB.Field
		Private _NumCt_ctp As UAUADODB.Field
		Private _AnoExercicio_ctp As UAUADODB.Field
		Private _Parcela_ctp As UAUADODB.Field
		Private _Vencimento_ctp As UAUADODB.Field
		Private _Valor_ctp As UAUADODB.Field
		Private _Situacao_ctp As UAUADODB.Field
		Private _TotalParc_ctp As UAUADODB.Field
		Private _UsrCad_ctp As UAUADODB.Field
		Private _DataCad_ctp As UAUADODB.Field
		Private _Responsavel_ctp As UAUADODB.Field
		Private _GerarProc_ctp As UAUADODB.Field
		Private _Pagador_ctp As UAUADODB.Field
		Private _EmpresaProc_ctp As UAUADODB.Field
		Private _ObraProc_ctp As UAUADODB.Field
		Private _NumProc_ctp As UAUADODB.Field

		Public Property TipoCt_ctp() As UAUADODB.Field
			Get
				Return _TipoCt_ctp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TipoCt_ctp = Value
			End Set
		End Property

		Public Property NumCt_ctp() As UAUADODB.Field
			Get
				Return _NumCt_ctp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumCt_ctp = Value
			End Set
		End Property

		Public Property AnoExercicio_ctp() As UAUADODB.Field
			Get
				Return _AnoExercicio_ctp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_AnoExercicio_ctp = Value
			End Set
		End Property

		Public Property Parcela_ctp() As UAUADODB.Field
			Get
				Return _Parcela_ctp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Parcela_ctp = Value
			End Set
		End Property

		Public Property Vencimento_ctp() As UAUADODB.Field
			Get
				Return _Vencimento_ctp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Vencimento_ctp = Value
			End Set
		End Property

		Public Property Valor_ctp() As UAUADODB.Field
			Get
				Return _Valor_ctp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Valor_ctp = Value
			End Set
		End Property

		Public Property Situacao_ctp() As UAUADODB.Field
			Get
				Return _Situacao_ctp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Situacao_ctp = Value
			End Set
		End Property

		Public Property TotalParc_ctp() As UAUADODB.Field
			Get
				Return _TotalParc_ctp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TotalParc_ctp = Value
			End Set
		End Property

		Public Property UsrCad_ctp() As UAUADODB.Field
			Get
				Return _UsrCad_ctp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrCad_ctp = Value
			End Set
		End Property

		Public Property DataCad_ctp() As UAUADODB.Field
			Get
				Return _DataCad_ctp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataCad_ctp = Value
			End Set
		End Property

		Public Property Responsavel_ctp() As UAUADODB.Field
			Get
				Return _Responsavel_ctp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Responsavel_ctp = Value
			End Set
		End Property

		Public Property GerarProc_ctp() As UAUADODB.Field
			Get
				Return _GerarProc_ctp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_GerarProc_ctp = Value
			End Set
		End Property

		Public Property Pagador_ctp() As UAUADODB.Field
			Get
				Return _Pagador_ctp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Pagador_ctp = Value
			End Set
		End Property

		Public Property EmpresaProc_ctp() As UAUADODB.Field
			Get
				Return _EmpresaProc_ctp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_EmpresaProc_ctp = Value
			End Set
		End Property

		Public Property ObraProc_ctp() As UAUADODB.Field
			Get
				Return _ObraProc_ctp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ObraProc_ctp = Value
			End Set
		End Property

		Public Property NumProc_ctp() As UAUADODB.Field
			Get
				Return _NumProc_ctp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumProc_ctp = Value
			End Set
		End Property

	End Class

#End Region

	''' <summary>
	''' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the where and aggregate
	''' registrations and every command factory. It must be set before any of them runs.
	''' </summary>
	Public Sub New() 
		' The table name is set before anything else can run, since the where and aggregate
		' registrations, both loads and every command factory read QuerySource.
		Me.QuerySource = "ContaTributoParcela"
	End Sub

	''' <summary>
	''' Adds a row through the base class with no validation and no values. The info-object overload
	''' of AddNew further down is the one that validates and fills the row.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
			
	''' <summary>
	''' Loads every row of the table, with no filter.
	''' </summary>
	Public Function LoadAll() As Boolean
	
        ' The table name is not bracketed here, unlike in LoadByPrimaryKey and the command
        ' factories. The Boolean from LoadFromSql is returned as it comes.
        Return MyBase.LoadFromSql(String.Concat("SELECT * FROM ", Me.QuerySource))

    End Function

	''' <summary>
	''' Takes the arguments in GetPrimaryKeyFields order. All four key parts are required; there is
	''' no partial-key lookup.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(AnoExercicio_ctp as Double, NumCt_ctp as Int32, Parcela_ctp as Byte, TipoCt_ctp as Byte) As Boolean
	
        ' ListDictionary keeps insertion order, so the declaration text lists the parameters in
        ' the order they are added below.
        Dim parms As New ListDictionary() 
		Dim w As String = String.Empty
		
		' Parameters go in as TipoCt, NumCt, AnoExercicio, Parcela. GetDeleteCommand appends its
		' key parameters in the same order. This is not the order of this method's arguments, nor
		' that of GetPrimaryKeyFields.
		parms.Add(_ContaTributoParcela.Parameters.TipoCt_ctp, TipoCt_ctp)
		parms.Add(_ContaTributoParcela.Parameters.NumCt_ctp, NumCt_ctp)
		parms.Add(_ContaTributoParcela.Parameters.AnoExercicio_ctp, AnoExercicio_ctp)
		parms.Add(_ContaTributoParcela.Parameters.Parcela_ctp, Parcela_ctp)
		
		' The dictionary maps each parameter to its value. The declaration text built from it
		' comes before the SELECT in one command string.
		Dim cmd As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		' w is still empty here, so this line ends with "WHERE ". The key predicate from
		' GetWherePrimaryKey is added only when the command is passed to LoadFromSql below. Moving
		' the assignment above this line would put the predicate into the text twice.
		cmd &= String.Concat("SELECT * FROM [", Me.QuerySource, "] WHERE ", w)
		w = Me.GetWherePrimaryKey()
		
		' The same parms dictionary is passed along with the text, so the values bound at run time
		' are the four arguments added above.
		Return MyBase.LoadFromSql(String.Concat(cmd , w), parms)

	End Function

	''' <summary>
	''' Creates one ContaTributoParcelaColumnNames per entity on first call and returns that same
	''' object afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As ContaTributoParcelaColumnNames
	
		' Only the first call creates the object. It holds no data of its own, and each of its
		' properties returns a ColumnNames constant.
		If lw Is Nothing Then
			lw = New ContaTributoParcelaColumnNames()
		End If
		Return lw
	
	End Function

    ''' <summary>
    ''' COM-visible counterpart of ColumnNames. Each read-only property returns the constant of the
    ''' same name, so both classes always give the same text.
    ''' </summary>
    <ComClass()> Public class ContaTributoParcelaColumnNames

		Public ReadOnly Property TipoCt_ctp() As String
			Get
				Return ColumnNames.TipoCt_ctp
			End Get
		End Property

		Public ReadOnly Property NumCt_ctp() As String
			Get
				Return ColumnNames.NumCt_ctp
			End Get
		End Property

		Public ReadOnly Property AnoExercicio_ctp() As String
			Get
				Return ColumnNames.AnoExercicio_ctp
			End Get
		End Property

		Public ReadOnly Property Parcela_ctp() As String
			Get
				Return ColumnNames.Parcela_ctp
			End Get
		End Property

		Public ReadOnly Property Vencimento_ctp() As String
			Get
				Return ColumnNames.Vencimento_ctp
			End Get
		End Property

		Public ReadOnly Property Valor_ctp() As String
			Get
				Return ColumnNames.Valor_ctp
			End Get
		End Property

		Public ReadOnly Property Situacao_ctp() As String
			Get
				Return ColumnNames.Situacao_ctp
			End Get
		End Property

		Public ReadOnly Property TotalParc_ctp() As String
			Get
				Return ColumnNames.TotalParc_ctp
			End Get
		End Property

		Public ReadOnly Property UsrCad_ctp() As String
			Get
				Return ColumnNames.UsrCad_ctp
			End Get
		End Property

		Public ReadOnly Property DataCad_ctp() As String
			Get
				Return ColumnNames.DataCad_ctp
			End Get
		End Property

		Public ReadOnly Property Responsavel_ctp() As String
			Get
				Return ColumnNames.Responsavel_ctp
			End Get
		End Property

		Public ReadOnly Property GerarProc_ctp() As String
			Get
				Return ColumnNames.GerarProc_ctp
			End Get
		End Property

		Public ReadOnly Property Pagador_ctp() As String
			Get
				Return ColumnNames.Pagador_ctp
			End Get
		End Property

		Public ReadOnly Property EmpresaProc_ctp() As String
			Get
				Return ColumnNames.EmpresaProc_ctp
			End Get
		End Property

		Public ReadOnly Property ObraProc_ctp() As String
			Get
				Return ColumnNames.ObraProc_ctp
			End Get
		End Property

		Public ReadOnly Property NumProc_ctp() As String
			Get
				Return ColumnNames.NumProc_ctp
			End Get
		End Property


	End Class 

#Region "Properties"

	''' <summary>
	''' The typed properties read and write the current row. Each one passes its cached Field slot
	''' and its column name to GetField.
	''' </summary>
	Public Overridable Property TipoCt_ctp() As Byte
		Get
			' Reads and writes whichever row the cursor is on, so the cursor has to be positioned
			' first, for example by a load or by Item.
			Return MyBase.GetByte(MyBase.GetField(fields.TipoCt_ctp, "TipoCt_ctp"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoCt_ctp, "TipoCt_ctp"), Value)
		End Set
	End Property

	Public Overridable Property NumCt_ctp() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCt_ctp, "NumCt_ctp"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCt_ctp, "NumCt_ctp"), Value)
		End Set
	End Property

	Public Overridable Property AnoExercicio_ctp() As Double
		Get
			' AnoExercicio_ctp is read and written as Double, matching its adDouble parameter and
			' the Double key argument of LoadByPrimaryKey and Delete.
			Return MyBase.GetDouble(MyBase.GetField(fields.AnoExercicio_ctp, "AnoExercicio_ctp"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.AnoExercicio_ctp, "AnoExercicio_ctp"), Value)
		End Set
	End Property

	Public Overridable Property Parcela_ctp() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Parcela_ctp, "Parcela_ctp"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Parcela_ctp, "Parcela_ctp"), Value)
		End Set
	End Property

	Public Overridable Property Vencimento_ctp() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Vencimento_ctp, "Vencimento_ctp"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.Vencimento_ctp, "Vencimento_ctp"), Value)
		End Set
	End Property

	Public Overridable Property Valor_ctp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor_ctp, "Valor_ctp"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Valor_ctp, "Valor_ctp"), Value)
		End Set
	End Property

	Public Overridable Property Situacao_ctp() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Situacao_ctp, "Situacao_ctp"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Situacao_ctp, "Situacao_ctp"), Value)
		End Set
	End Property

	Public Overridable Property TotalParc_ctp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.TotalParc_ctp, "TotalParc_ctp"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.TotalParc_ctp, "TotalParc_ctp"), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_ctp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_ctp, "UsrCad_ctp"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_ctp, "UsrCad_ctp"), Value)
		End Set
	End Property

	Public Overridable Property DataCad_ctp() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_ctp, "DataCad_ctp"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_ctp, "DataCad_ctp"), Value)
		End Set
	End Property

	Public Overridable Property Responsavel_ctp() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Responsavel_ctp, "Responsavel_ctp"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Responsavel_ctp, "Responsavel_ctp"), Value)
		End Set
	End Property

	Public Overridable Property GerarProc_ctp() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.GerarProc_ctp, "GerarProc_ctp"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.GerarProc_ctp, "GerarProc_ctp"), Value)
		End Set
	End Property

	Public Overridable Property Pagador_ctp() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Pagador_ctp, "Pagador_ctp"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Pagador_ctp, "Pagador_ctp"), Value)
		End Set
	End Property

	''' <summary>
	''' EmpresaProc_ctp is one of the three columns whose null state GetInfoData and the info-object
	''' AddNew check before touching this typed property.
	''' </summary>
	Public Overridable Property EmpresaProc_ctp() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaProc_ctp, "EmpresaProc_ctp"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.EmpresaProc_ctp, "EmpresaProc_ctp"), Value)
		End Set
	End Property

	Public Overridable Property ObraProc_ctp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraProc_ctp, "ObraProc_ctp"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraProc_ctp, "ObraProc_ctp"), Value)
		End Set
	End Property

	Public Overridable Property NumProc_ctp() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_ctp, "NumProc_ctp"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumProc_ctp, "NumProc_ctp"), Value)
		End Set
	End Property

#End Region

#Region "String Properties"

	''' <summary>
	''' Empty string and database null map to each other. The getter returns String.Empty for null,
	''' and the setter stores null for String.Empty. Any other text is converted by the matching
	''' SetXxxAsString and written through the typed property.
	''' </summary>
	Public Overridable Property s_TipoCt_ctp() As String
		Get
			' IsColumnNull is checked first, so the typed getter is never reached for a null
			' column, and a null always comes back as String.Empty.
			If MyBase.IsColumnNull("TipoCt_ctp") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoCt_ctp, "TipoCt_ctp"))
			End If
		End Get
		Set(ByVal Value As String)
			' String.Empty = Value is also True when Value is Nothing, because VB string
			' comparison treats Nothing as an empty string. A Nothing argument therefore sets the
			' column to null as well.
			If String.Empty = Value Then
				MyBase.SetColumnNull("TipoCt_ctp")
			Else
				' The converted value goes through the typed setter, so it lands in the same field
				' slot the typed property uses.
				TipoCt_ctp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCt_ctp() As String
		Get
			If MyBase.IsColumnNull("NumCt_ctp") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCt_ctp, "NumCt_ctp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumCt_ctp")
			Else
				NumCt_ctp = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_AnoExercicio_ctp() As String
		Get
			If MyBase.IsColumnNull("AnoExercicio_ctp") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.AnoExercicio_ctp, "AnoExercicio_ctp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("AnoExercicio_ctp")
			Else
				AnoExercicio_ctp = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Parcela_ctp() As String
		Get
			If MyBase.IsColumnNull("Parcela_ctp") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Parcela_ctp, "Parcela_ctp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Parcela_ctp")
			Else
				Parcela_ctp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Vencimento_ctp() As String
		Get
			If MyBase.IsColumnNull("Vencimento_ctp") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Vencimento_ctp, "Vencimento_ctp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Vencimento_ctp")
			Else
				Vencimento_ctp = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Valor_ctp() As String
		Get
			If MyBase.IsColumnNull("Valor_ctp") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_ctp, "Valor_ctp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Valor_ctp")
			Else
				Valor_ctp = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Situacao_ctp() As String
		Get
			If MyBase.IsColumnNull("Situacao_ctp") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Situacao_ctp, "Situacao_ctp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Situacao_ctp")
			Else
				Situacao_ctp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TotalParc_ctp() As String
		Get
			If MyBase.IsColumnNull("TotalParc_ctp") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.TotalParc_ctp, "TotalParc_ctp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("TotalParc_ctp")
			Else
				TotalParc_ctp = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For UsrCad_ctp this means an empty string is stored as null, never as "".
	''' </summary>
	Public Overridable Property s_UsrCad_ctp() As String
		Get
			If MyBase.IsColumnNull("UsrCad_ctp") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_ctp, "UsrCad_ctp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("UsrCad_ctp")
			Else
				UsrCad_ctp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_ctp() As String
		Get
			If MyBase.IsColumnNull("DataCad_ctp") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_ctp, "DataCad_ctp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataCad_ctp")
			Else
				DataCad_ctp = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Responsavel_ctp() As String
		Get
			If MyBase.IsColumnNull("Responsavel_ctp") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Responsavel_ctp, "Responsavel_ctp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Responsavel_ctp")
			Else
				Responsavel_ctp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_GerarProc_ctp() As String
		Get
			If MyBase.IsColumnNull("GerarProc_ctp") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.GerarProc_ctp, "GerarProc_ctp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("GerarProc_ctp")
			Else
				GerarProc_ctp = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Pagador_ctp() As String
		Get
			If MyBase.IsColumnNull("Pagador_ctp") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Pagador_ctp, "Pagador_ctp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Pagador_ctp")
			Else
				Pagador_ctp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpresaProc_ctp() As String
		Get
			If MyBase.IsColumnNull("EmpresaProc_ctp") Then
				Return String.Empty
			Else
				' The text form of EmpresaProc_ctp is produced by GetShortAsString, and the setter
				' converts with SetShortAsString, matching its Short typed property.
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaProc_ctp, "EmpresaProc_ctp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("EmpresaProc_ctp")
			Else
				EmpresaProc_ctp = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObraProc_ctp() As String
		Get
			If MyBase.IsColumnNull("ObraProc_ctp") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraProc_ctp, "ObraProc_ctp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ObraProc_ctp")
			Else
				ObraProc_ctp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumProc_ctp() As String
		Get
			If MyBase.IsColumnNull("NumProc_ctp") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_ctp, "NumProc_ctp"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumProc_ctp")
			Else
				NumProc_ctp = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

#End Region

	''' <summary>
	''' One WhereClause per entity, created on first use. Its cached conditions stay between loads
	''' until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			' Creating the clause passes this entity, so every condition the clause registers goes
			' to this entity's Query.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' One AggregateClause per entity, created on first use. Its cached parameters stay until
	''' AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' Creating the clause passes this entity, so aggregates registered through it go to
			' this entity's Query.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	#Region "Command Object Factories"
    Protected Overrides Function GetInsertCommand() as Command

        ' A new Command is built on every call, so parameters from an earlier insert never carry
        ' over.
        Dim cmd As New Command
		
		Dim SqlInsert As New StringBuilder()
		Dim SqlValues As New StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
		
		' The column list and the placeholders come from the same parameter collection. So the
		' INSERT columns always follow CreateParameters order, and each "?" binds by position to
		' the parameter at that index. With only @TipoCt_ctp and @NumCt_ctp this gives
		' "[TipoCt_ctp],[NumCt_ctp]" and "?,?".
		For Each p As Parameter in cmd.Parameters 
			' The "@" is stripped from each parameter name to give the column name, so @Valor_ctp
			' becomes "[Valor_ctp],".
			SqlInsert.Append("["& p.Name.Replace("@", "") & "],")
			SqlValues.Append("?,")
		Next
			
		' ToString(0, Length - 1) drops the trailing comma from both lists. This relies on
		' CreateParameters always appending at least one parameter, since an empty builder would
		' give a length of -1 and throw.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, SqlInsert.ToString(0, SqlInsert.Length - 1), SqlValues.ToString(0, SqlValues.Length - 1))
		 ' The command is returned with its parameters appended. The values they carry are not set
		 ' in this method.
		 Return cmd
		
	End Function
	
	Protected Overrides Function GetUpdateCommand() as Command
	
	
		' An update binds all sixteen columns, key included, in CreateParameters order.
		Dim cmd As Command = New Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)	
		' The text is built from the same collection that is bound, so the update's parameter
		' order is CreateParameters order.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd
		
	End Function

	Protected Overrides Function GetDeleteCommand() As Command
	
		Dim sqlUp As StringBuilder = New StringBuilder()
		Dim cmd As Command = New Command()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		' A delete binds only the four key columns, in the same order LoadByPrimaryKey uses. The
		' declaration text made from them is placed before the DELETE statement.
		cmd.Parameters.Append(Parameters.TipoCt_ctp)
		cmd.Parameters.Append(Parameters.NumCt_ctp)
		cmd.Parameters.Append(Parameters.AnoExercicio_ctp)
		cmd.Parameters.Append(Parameters.Parcela_ctp)
		' This overload of CriaDeclaracaoParametros takes the Command itself, whereas
		' LoadByPrimaryKey passes a ListDictionary.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' The key predicate comes from GetWherePrimaryKey, the same source LoadByPrimaryKey uses
		' for its WHERE text.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
		Return cmd
		
	End Function

	Private Sub CreateParameters(ByVal cmd As Command)

		' This order is the INSERT column order and the positional binding order of its "?"
		' placeholders. The first four are the key columns. GetUpdateCommand hands this same
		' collection to GetSQLUpdate.
		cmd.Parameters.Append(Parameters.TipoCt_ctp)
		cmd.Parameters.Append(Parameters.NumCt_ctp)
		cmd.Parameters.Append(Parameters.AnoExercicio_ctp)
		cmd.Parameters.Append(Parameters.Parcela_ctp)
		cmd.Parameters.Append(Parameters.Vencimento_ctp)
		cmd.Parameters.Append(Parameters.Valor_ctp)
		cmd.Parameters.Append(Parameters.Situacao_ctp)
		cmd.Parameters.Append(Parameters.TotalParc_ctp)
		cmd.Parameters.Append(Parameters.UsrCad_ctp)
		cmd.Parameters.Append(Parameters.DataCad_ctp)
		cmd.Parameters.Append(Parameters.Responsavel_ctp)
		cmd.Parameters.Append(Parameters.GerarProc_ctp)
		cmd.Parameters.Append(Parameters.Pagador_ctp)
		cmd.Parameters.Append(Parameters.EmpresaProc_ctp)
		cmd.Parameters.Append(Parameters.ObraProc_ctp)
		' Sixteen parameters in all, one for each constant in ColumnNames.
		cmd.Parameters.Append(Parameters.NumProc_ctp)

	End Sub
	
	#End Region	

	#Region "Helper Methods"

	Protected Overrides Function GetPrimaryKeyFields() As String()

		' The key columns are listed as AnoExercicio, NumCt, Parcela, TipoCt. This matches the
		' argument order of LoadByPrimaryKey and of both Delete overloads.
		Return New String() {ColumnNames.AnoExercicio_ctp, ColumnNames.NumCt_ctp, ColumnNames.Parcela_ctp, ColumnNames.TipoCt_ctp}

	End Function

	''' <summary>
	''' Positions the cursor by stepping forward from the first row, so the cost grows with Index.
	''' An Index at or past RowCount steps RowCount - 1 times, which leaves the cursor on the last
	''' row. An Index of 0 or below stays on the first row. Example: with RowCount 3 and Index 2,
	''' the cursor rewinds and moves twice, ending on the third row.
	''' </summary>
	Public Sub Item(ByVal Index as Integer)
	
       	' With no rows loaded, any Index of 0 or more takes this branch. The loop runs from 0 to
       	' -2, zero times, so the method only rewinds.
       	If Index >= Me.RowCount Then
            Me.Rewind
            ' The loop runs from 0 to RowCount - 2, which is RowCount - 1 moves. With RowCount 4
            ' it moves three times and stops on the fourth row.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Return
        End If

        If Index <= 0 Then
            Me.Rewind
            Return
        End If

        Me.Rewind()

        ' The loop makes exactly Index moves from the first row, so Index 1 makes one MoveNext and
        ' lands on the second row.
        For i As Integer = 0 To Index - 1
            Me.MoveNext()
        Next
	End Sub
	
#End Region	

	''' <summary>
	''' Stays Nothing until Joins is first read, so an entity that never uses joins never calls
	''' SetJoins on its Query.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	
	''' <summary>
	''' Created once and registered with the query on first access. Joins added later through this
	''' proxy therefore belong to that query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property
	
	''' <summary>
	''' Inherits the join list from ListJoinsParameter and adds an indexer by alias that wraps the
	''' stored JoinParameter in a JoinClause.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
		Inherits ListJoinsParameter
	
		
		''' <summary>
		''' Returns a new JoinClause wrapper on every lookup, or Nothing when no join with that
		''' alias exists. Callers must check for Nothing before adding columns or conditions.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
				' Each call wraps the stored JoinParameter anew. Reading Joins("x") twice gives
				' two wrappers with separate caches over the same conditions.
				Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
		
				Return Nothing
			End Get
		End Property

	End Class 

#Region "Methods Personalizadas - NAO ALTERAR"

''' <summary>
''' Cache behind ColumnNamesCOM. It stays Nothing until that method first runs.
''' </summary>
Private lw as ContaTributoParcelaColumnNames

''' <summary>
''' Checks only the required fields. Insert, Alter and AddNew call it before anything is written.
''' </summary>
Private Sub ValidaDados(ByVal objContaTributoParcelaInfo As ContaTributoParcelaInfo)
	
	Try
		
		ValidaDadosNotNull(objContaTributoParcelaInfo)

	Catch ex As Exception
		
		' A bare Throw rethrows the same exception with its stack trace intact, so this Try adds
		' nothing to what the caller receives. The later methods use the same pattern.
		Throw
		
	End Try
	
End Sub

	Private Sub ValidaDELETE(ByVal AnoExercicio_ctp as Double, ByVal NumCt_ctp as Int32, ByVal Parcela_ctp as Byte, ByVal TipoCt_ctp as Byte)
		
	End Sub
	
	''' <summary>
	''' Gathers every missing required field before throwing, so the caller sees all of them at
	''' once. An info object with neither a due date nor a registration date gives the list
	''' "Vencimento_ctp,DataCad_ctp,". That list keeps its trailing comma and is passed as the
	''' second argument of ExceptionValoresInvalidos.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objContaTributoParcelaInfo As ContaTributoParcelaInfo)
		
		' The names of missing fields are collected here, each followed by a comma. It stays empty
		' when all three checks pass, and then nothing is thrown.
		Dim dados as String = ""
		
		Try

			If objContaTributoParcelaInfo.Vencimento_ctp = "#12:00:00 AM#" Then dados += "Vencimento_ctp,"
			' Only Nothing counts as missing here; an empty string passes this check.
			If objContaTributoParcelaInfo.UsrCad_ctp Is Nothing Then dados += "UsrCad_ctp,"
			If objContaTributoParcelaInfo.DataCad_ctp = "#12:00:00 AM#" Then dados += "DataCad_ctp,"

			' Only a non-empty list throws. An info object with all three required fields set
			' returns without any effect.
			If dados <> "" Then Throw New ExceptionValoresInvalidos("", dados)
			
		Catch ex As Exception
			
			Throw
			
		End Try
	End Sub
	
	''' <summary>
	''' A row is added only when the key is not already among the loaded rows. When the search finds
	''' it, no row is added, and the assignments below are written to the row the search left
	''' current. With no rows loaded, the search is skipped and a row is always added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objContaTributoParcelaInfo As ContaTributoParcelaInfo)
		
		Try
			
			' Validation runs before any row is added, so an invalid info object leaves the loaded
			' rows unchanged.
			ValidaDados(objContaTributoParcelaInfo)
			
			' RowCount is read before any search, so FindByPrimaryKey only runs when there are
			' loaded rows to search.
			If Me.RowCount <> 0 Then
				'Procurando pela PK, para ver se consta no banco
				Me.FindByPrimaryKey(objContaTributoParcelaInfo)
				
				'Só cadastra o registro caso ele não exista no banco
				If Me.DefaultView.EOF = True Then MyBase.AddNew()
			Else
				MyBase.AddNew()
			End If
			
			'FOR GENERATED - INICIO
			TipoCt_ctp = objContaTributoParcelaInfo.TipoCt_ctp
			NumCt_ctp = objContaTributoParcelaInfo.NumCt_ctp
			AnoExercicio_ctp = objContaTributoParcelaInfo.AnoExercicio_ctp
			Parcela_ctp = objContaTributoParcelaInfo.Parcela_ctp
			Vencimento_ctp = objContaTributoParcelaInfo.Vencimento_ctp
			Valor_ctp = objContaTributoParcelaInfo.Valor_ctp
			Situacao_ctp = objContaTributoParcelaInfo.Situacao_ctp
			TotalParc_ctp = objContaTributoParcelaInfo.TotalParc_ctp
			UsrCad_ctp = objContaTributoParcelaInfo.UsrCad_ctp
			DataCad_ctp = objContaTributoParcelaInfo.DataCad_ctp
			Responsavel_ctp = objContaTributoParcelaInfo.Responsavel_ctp
			GerarProc_ctp = objContaTributoParcelaInfo.GerarProc_ctp
			Pagador_ctp = objContaTributoParcelaInfo.Pagador_ctp
			' Only these three columns carry a null over from the info object; every other column
			' is copied as a value.
			If objContaTributoParcelaInfo.IsColumnNull(objContaTributoParcelaInfo.ColumnNames().EmpresaProc_ctp) Then
				' The null is set on this entity's current row, using the column name read from
				' the info object's ColumnNames.
				Me.SetColumnNull(objContaTributoParcelaInfo.ColumnNames().EmpresaProc_ctp)
			Else
				EmpresaProc_ctp = objContaTributoParcelaInfo.EmpresaProc_ctp
			End If
			If objContaTributoParcelaInfo.IsColumnNull(objContaTributoParcelaInfo.ColumnNames().ObraProc_ctp) Then
				Me.SetColumnNull(objContaTributoParcelaInfo.ColumnNames().ObraProc_ctp)
			Else
				ObraProc_ctp = objContaTributoParcelaInfo.ObraProc_ctp
			End If
			If objContaTributoParcelaInfo.IsColumnNull(objContaTributoParcelaInfo.ColumnNames().NumProc_ctp) Then
				Me.SetColumnNull(objContaTributoParcelaInfo.ColumnNames().NumProc_ctp)
			Else
				NumProc_ctp = objContaTributoParcelaInfo.NumProc_ctp
			End If
			'FOR GENERATED - FIM
			
		Catch ex As Exception
	
			Throw

		End Try
		
	End Sub
	
	''' <summary>
	''' Validation comes first, so the base Insert never receives an info object that is missing
	''' required fields.
	''' </summary>
	Public Sub Insert(ByVal objContaTributoParcelaInfo As ContaTributoParcelaInfo)
		
		Try
			
			ValidaDados(objContaTributoParcelaInfo)
			
			' MyBase.Insert receives the info object itself, not values read from this entity's
			' current row.
			MyBase.Insert(objContaTributoParcelaInfo)
            
		Catch ex As Exception
			
			Throw
			
		End Try
		
	End Sub

	''' <summary>
	''' Same order as Insert: validate, then hand the info object to the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objContaTributoParcelaInfo As ContaTributoParcelaInfo)
		
		Try
			
			ValidaDados(objContaTributoParcelaInfo)
			
			' MyBase.Alter receives the info object itself after it passes ValidaDados. Nothing
			' here touches the loaded rows.
			MyBase.Alter(objContaTributoParcelaInfo)
            
		Catch ex As Exception
			
			Throw
			
		End Try
		
	End Sub
	
	''' <summary>
	''' Builds an info object with only the four key fields set; the overload below reads nothing
	''' else from it.
	''' </summary>
	Public Sub Delete(ByVal AnoExercicio_ctp as Double, ByVal NumCt_ctp as Int32, ByVal Parcela_ctp as Byte, ByVal TipoCt_ctp as Byte)
		
		Try

			' Arguments pass in the order AnoExercicio, NumCt, Parcela, TipoCt, the same order as
			' this method's own parameters and GetPrimaryKeyFields.
			ValidaDELETE(AnoExercicio_ctp, NumCt_ctp, Parcela_ctp, TipoCt_ctp)

			Dim infoDeletar as New ContaTributoParcelaInfo
			
			infoDeletar.TipoCt_ctp = TipoCt_ctp
			infoDeletar.NumCt_ctp = NumCt_ctp
			infoDeletar.AnoExercicio_ctp = AnoExercicio_ctp
			infoDeletar.Parcela_ctp = Parcela_ctp
			
			' Calls the info-object overload, so the base delete runs and the matching loaded row
			' is removed as well.
			Delete(infoDeletar)
			
		Catch ex As Exception
			
			Throw
			
		End Try
		
	End Sub
	
	''' <summary>
	''' After the base delete, the same row is also dropped from the loaded rows if it is there. The
	''' cursor position and filter are saved before the search and restored afterwards, because the
	''' search moves the cursor.
	''' </summary>
	Public Sub Delete(ByVal objContaTributoParcelaInfo As ContaTributoParcelaInfo)
		Dim objNew As New ContaTributoParcela
		Try
			
			ValidaDELETE(objContaTributoParcelaInfo.AnoExercicio_ctp, objContaTributoParcelaInfo.NumCt_ctp, objContaTributoParcelaInfo.Parcela_ctp, objContaTributoParcelaInfo.TipoCt_ctp)
			' The base delete runs before the loaded rows are searched. If it throws, the loaded
			' rows, cursor and filter stay as they were.
			MyBase.Delete(objContaTributoParcelaInfo)
			
			If Me.RowCount <> 0 Then
				'Procurando pela PK, para ver se consta no banco
				Me.ArmazenarPosicaoEFiltro()
				
				' The search info carries only the four key columns.
				Dim infoProcurando As New ContaTributoParcelaInfo()
				infoProcurando.TipoCt_ctp = objContaTributoParcelaInfo.TipoCt_ctp
				infoProcurando.NumCt_ctp = objContaTributoParcelaInfo.NumCt_ctp
				infoProcurando.AnoExercicio_ctp = objContaTributoParcelaInfo.AnoExercicio_ctp
				infoProcurando.Parcela_ctp = objContaTributoParcelaInfo.Parcela_ctp
	
				Me.FindByPrimaryKey(infoProcurando)
				
				'Se não achar o registro na tabela, então não faz o delete!
				If Me.DefaultView.EOF = False Then
					' Both calls are limited by adAffectCurrent to the current row, which is the
					' row FindByPrimaryKey landed on.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				' Restoring runs whether or not the row was found, so the caller's position and
				' filter are always put back.
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			
			Throw
			
		End Try
		
	End Sub

	''' <summary>
	''' Copies the current row into a new info object. With no current row, where EOF or BOF is
	''' true, it returns an info object with nothing set.
	''' </summary>
	Public Function GetInfoData() As ContaTributoParcelaInfo

		' A new info object is made on each call, so later changes to the row do not alter an
		' object already returned.
		Dim objContaTributoParcelaInfo As New ContaTributoParcelaInfo
		
		'Caso o DefaultView não tenha dados, retorna um objeto vazio
		If (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then Return objContaTributoParcelaInfo
		
		objContaTributoParcelaInfo.TipoCt_ctp = TipoCt_ctp
		objContaTributoParcelaInfo.NumCt_ctp = NumCt_ctp
		objContaTributoParcelaInfo.AnoExercicio_ctp = AnoExercicio_ctp
		objContaTributoParcelaInfo.Parcela_ctp = Parcela_ctp
		objContaTributoParcelaInfo.Vencimento_ctp = Vencimento_ctp
		objContaTributoParcelaInfo.Valor_ctp = Valor_ctp
		objContaTributoParcelaInfo.Situacao_ctp = Situacao_ctp
		objContaTributoParcelaInfo.TotalParc_ctp = TotalParc_ctp
		objContaTributoParcelaInfo.UsrCad_ctp = UsrCad_ctp
		objContaTributoParcelaInfo.DataCad_ctp = DataCad_ctp
		objContaTributoParcelaInfo.Responsavel_ctp = Responsavel_ctp
		objContaTributoParcelaInfo.GerarProc_ctp = GerarProc_ctp
		objContaTributoParcelaInfo.Pagador_ctp = Pagador_ctp
			' For the three nullable columns a null leaves the info field unset, instead of being
			' read through the typed property.
			If Not Me.IsColumnNull("EmpresaProc_ctp") Then
				' The typed getter is reached only when the column holds a value. For a null, the
				' info object's EmpresaProc_ctp keeps whatever its constructor gave it.
				objContaTributoParcelaInfo.EmpresaProc_ctp = EmpresaProc_ctp
			End If
			If Not Me.IsColumnNull("ObraProc_ctp") Then
				objContaTributoParcelaInfo.ObraProc_ctp = ObraProc_ctp
			End If
			If Not Me.IsColumnNull("NumProc_ctp") Then
				objContaTributoParcelaInfo.NumProc_ctp = NumProc_ctp
			End If

		' The returned object carries thirteen values copied from the row, plus each of the three
		' nullable columns that was not null.
		Return objContaTributoParcelaInfo

	End Function
#End Region

End Class
