' Builds the parameter objects that shape the _SetViabilidade entity's query. The where tear-off
' creates an equality WhereParameter for a column and passes it to the entity's Query together
' with QuerySource. The aggregate clause creates AggregateParameter objects and passes them to the
' same Query through AddAggregateParameter. AggregateClause keeps the BusinessEntity given to its
' constructor and lazily builds one TearOffAggregateParameter, which reaches that entity back
' through its _clause field. The clause's own properties cache each column's parameter, so a
' column reaches the Query once until AggregateClauseReset clears the caches and flushes the
' Query's aggregate list, whereas tear-off properties add a new parameter on every read.
#Region "Imports"
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
#End Region

Partial Public MustInherit Class _SetViabilidade
    Inherits SqlClientEntity

#Region "Where Clause"

    Partial Public Class WhereClause
#Region "TearOff's"

        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Nothing is cached here: each read builds a new WhereParameter and passes it to the
            ''' query. Reading this property twice therefore leaves two equality conditions on
            ''' BCalcPermInicioPagto_Set, so keep the returned object instead of reading the
            ''' property again to reach the same condition.
            ''' </summary>
            Public ReadOnly Property BCalcPermInicioPagto_Set() As WhereParameter
                Get
                    ' The literal name and Parameters.BCalcPermInicioPagto_Set describe the same
                    ' column and must change together; Operand.Equal fixes the comparison as
                    ' equality for every condition made here.
                    Dim where As WhereParameter = New WhereParameter("BCalcPermInicioPagto_Set", Parameters.BCalcPermInicioPagto_Set, WhereParameter.Operand.Equal)
                    ' The condition goes to the Query reached through the enclosing clause's
                    ' entity, along with that entity's current QuerySource, so the clause must
                    ' already be bound to an entity or this line fails on a null reference.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The caller gets back the same instance that was just passed to the query.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Behaves like the property above but for TaxaAdmPerFisica_Set: every read adds one
            ''' more equality condition, e.g. three reads in a row yield three conditions on that
            ''' column.
            ''' </summary>
            Public ReadOnly Property TaxaAdmPerFisica_Set() As WhereParameter
                Get
                    ' The string and the Parameters member must name the same column, or the
                    ' condition would carry one name with another column's parameter definition.
                    Dim where As WhereParameter = New WhereParameter("TaxaAdmPerFisica_Set", Parameters.TaxaAdmPerFisica_Set, WhereParameter.Operand.Equal)
                    ' Same path as the other where properties: the entity's Query receives the
                    ' parameter together with QuerySource, not on its own.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality condition on CategPerFisica_Set, built and added anew each time the
            ''' property is read.
            ''' </summary>
            Public ReadOnly Property CategPerFisica_Set() As WhereParameter
                Get
                    ' As in the neighbouring properties, only the name, the Parameters member and
                    ' the Equal operand vary from column to column.
                    Dim where As WhereParameter = New WhereParameter("CategPerFisica_Set", Parameters.CategPerFisica_Set, WhereParameter.Operand.Equal)
                    ' Adding happens inside the getter, so even a read made only to inspect the
                    ' property changes the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality condition on CategAdmPerFisica_Set; like the other tear-off where
            ''' properties it never checks whether the query already holds one for this column.
            ''' </summary>
            Public ReadOnly Property CategAdmPerFisica_Set() As WhereParameter
                Get
                    ' Uses Operand.Equal like every where property in this tear-off; no other
                    ' operand is chosen anywhere here.
                    Dim where As WhereParameter = New WhereParameter("CategAdmPerFisica_Set", Parameters.CategAdmPerFisica_Set, WhereParameter.Operand.Equal)
                    ' Passed to the query before being returned, so the condition is in place even
                    ' if the caller drops the returned object.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End Class

#End Region

    End Class

#End Region

#Region "Aggregate Clause"

    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class AggregateClause
        ''' <summary>
        ''' Stores the entity whose Query every aggregate property writes to; if Nothing is passed,
        ''' the first property read fails when it reaches Me._entity.Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on the first read and kept in _tearOff, so all cached properties below share one
        ''' TearOffAggregateParameter bound to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' Checking for Nothing lets the clause exist without building the tear-off until
                ' an aggregate property is actually used.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Holds the single tear-off instance; AggregateClauseReset leaves it in place, since it
        ''' carries no per-query state of its own.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter

        <System.Runtime.InteropServices.ComVisible(False)>
        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Binds the tear-off to its clause, which is the only way its properties can reach the
            ''' entity's Query.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            ''' <summary>
            ''' Unlike the cached Num_Set on the clause, this getter builds and adds a new
            ''' AggregateParameter on every read, so two direct reads put two Num_Set aggregates
            ''' into the query.
            ''' </summary>
            Public ReadOnly Property Num_Set() As AggregateParameter
                Get
                    ' The variable is named where, but it holds an aggregate parameter; the name
                    ' string and Parameters.Num_Set must refer to the same column.
                    Dim where As AggregateParameter = New AggregateParameter("Num_Set", Parameters.Num_Set)
                    ' AddAggregateParameter receives only the parameter, with no QuerySource,
                    ' which differs from how where conditions are passed.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Fresh aggregate on NumContEmpree_Set on each read; the cached property of the same
            ''' name on the clause calls this once and reuses the result.
            ''' </summary>
            Public ReadOnly Property NumContEmpree_Set() As AggregateParameter
                Get
                    ' Constructed from the column's literal name and its Parameters entry.
                    Dim where As AggregateParameter = New AggregateParameter("NumContEmpree_Set", Parameters.NumContEmpree_Set)
                    ' Added to the query at once, before the caller sees it.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEmpree_Set() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodEmpree_Set", Parameters.CodEmpree_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same build-and-add step for Emp_Set; all properties in this tear-off follow it,
            ''' changing only the column.
            ''' </summary>
            Public ReadOnly Property Emp_Set() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Emp_Set", Parameters.Emp_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_Set() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Status_Set", Parameters.Status_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read adds a DataCad_Set aggregate; callers that want at most one should go
            ''' through the clause property instead.
            ''' </summary>
            Public ReadOnly Property DataCad_Set() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataCad_Set", Parameters.DataCad_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_Set() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrCad_Set", Parameters.UsrCad_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAprov_Set() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataAprov_Set", Parameters.DataAprov_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and adds an aggregate for UsrAprov_Set on every access.
            ''' </summary>
            Public ReadOnly Property UsrAprov_Set() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrAprov_Set", Parameters.UsrAprov_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtInicio_Set() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DtInicio_Set", Parameters.DtInicio_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtFim_Set() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DtFim_Set", Parameters.DtFim_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_Set() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Anexos_Set", Parameters.Anexos_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The lowercase "set" in PorcPerm_set is kept in the literal, the Parameters member
            ''' and the property name alike; a change to one must be made in all three, and in the
            ''' cached property and field on the clause.
            ''' </summary>
            Public ReadOnly Property PorcPerm_set() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcPerm_set", Parameters.PorcPerm_set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VGV_Set() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VGV_Set", Parameters.VGV_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VGVLiq_Set() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VGVLiq_Set", Parameters.VGVLiq_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read adds another Tir_Set aggregate to the query.
            ''' </summary>
            Public ReadOnly Property Tir_Set() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Tir_Set", Parameters.Tir_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MTir_Set() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("MTir_Set", Parameters.MTir_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TxAtratividade_Set() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TxAtratividade_Set", Parameters.TxAtratividade_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TxReinvestimento_Set() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TxReinvestimento_Set", Parameters.TxReinvestimento_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Last property in this tear-off; like the others, it adds an aggregate every time it
            ''' is read.
            ''' </summary>
            Public ReadOnly Property MargemLiq_Set() As AggregateParameter
                Get
                    ' Literal name and Parameters.MargemLiq_Set must stay paired.
                    Dim where As AggregateParameter = New AggregateParameter("MargemLiq_Set", Parameters.MargemLiq_Set)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set only by the constructor; every tear-off property dereferences it, so it must be
            ''' non-null for any of them to work.
            ''' </summary>
            Private _clause as AggregateClause
        End Class


        ''' <summary>
        ''' Caches the tear-off result so repeated reads do not add duplicates. Example: the first
        ''' read finds _Num_Set_W empty, calls TearOff.Num_Set (which adds one aggregate to the
        ''' query) and stores it; a second read returns that stored object and the query still holds
        ''' one Num_Set aggregate.
        ''' </summary>
        Public ReadOnly Property Num_Set() As AggregateParameter
            Get
                ' An empty cache means either no read yet or that AggregateClauseReset ran, and
                ' both cases must add a new aggregate to the query.
                If _Num_Set_W Is Nothing Then
                    _Num_Set_W = TearOff.Num_Set
                End If
                ' Returns the cached instance, the same object the query received.
                Return _Num_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Same read-once pattern for NumContEmpree_Set, cached in _NumContEmpree_Set_W.
        ''' </summary>
        Public ReadOnly Property NumContEmpree_Set() As AggregateParameter
            Get
                If _NumContEmpree_Set_W Is Nothing Then
                    _NumContEmpree_Set_W = TearOff.NumContEmpree_Set
                End If
                Return _NumContEmpree_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate for CodEmpree_Set: added to the query on first read and reused until
        ''' reset.
        ''' </summary>
        Public ReadOnly Property CodEmpree_Set() As AggregateParameter
            Get
                If _CodEmpree_Set_W Is Nothing Then
                    _CodEmpree_Set_W = TearOff.CodEmpree_Set
                End If
                Return _CodEmpree_Set_W
            End Get
        End Property

        Public ReadOnly Property Emp_Set() As AggregateParameter
            Get
                If _Emp_Set_W Is Nothing Then
                    _Emp_Set_W = TearOff.Emp_Set
                End If
                Return _Emp_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Status_Set is added at most once between resets because the result is held in
        ''' _Status_Set_W.
        ''' </summary>
        Public ReadOnly Property Status_Set() As AggregateParameter
            Get
                If _Status_Set_W Is Nothing Then
                    _Status_Set_W = TearOff.Status_Set
                End If
                Return _Status_Set_W
            End Get
        End Property

        Public ReadOnly Property DataCad_Set() As AggregateParameter
            Get
                If _DataCad_Set_W Is Nothing Then
                    _DataCad_Set_W = TearOff.DataCad_Set
                End If
                Return _DataCad_Set_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_Set() As AggregateParameter
            Get
                If _UsrCad_Set_W Is Nothing Then
                    _UsrCad_Set_W = TearOff.UsrCad_Set
                End If
                Return _UsrCad_Set_W
            End Get
        End Property

        ''' <summary>
        ''' First read of DataAprov_Set adds it to the query; later reads return the cached
        ''' parameter without touching the query.
        ''' </summary>
        Public ReadOnly Property DataAprov_Set() As AggregateParameter
            Get
                If _DataAprov_Set_W Is Nothing Then
                    _DataAprov_Set_W = TearOff.DataAprov_Set
                End If
                Return _DataAprov_Set_W
            End Get
        End Property

        Public ReadOnly Property UsrAprov_Set() As AggregateParameter
            Get
                If _UsrAprov_Set_W Is Nothing Then
                    _UsrAprov_Set_W = TearOff.UsrAprov_Set
                End If
                Return _UsrAprov_Set_W
            End Get
        End Property

        Public ReadOnly Property DtInicio_Set() As AggregateParameter
            Get
                If _DtInicio_Set_W Is Nothing Then
                    _DtInicio_Set_W = TearOff.DtInicio_Set
                End If
                Return _DtInicio_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Caches DtFim_Set the same way; after AggregateClauseReset the next read adds a new one.
        ''' </summary>
        Public ReadOnly Property DtFim_Set() As AggregateParameter
            Get
                If _DtFim_Set_W Is Nothing Then
                    _DtFim_Set_W = TearOff.DtFim_Set
                End If
                Return _DtFim_Set_W
            End Get
        End Property

        Public ReadOnly Property Anexos_Set() As AggregateParameter
            Get
                If _Anexos_Set_W Is Nothing Then
                    _Anexos_Set_W = TearOff.Anexos_Set
                End If
                Return _Anexos_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Keeps the lowercase spelling used by the tear-off property it calls and by its cache
        ''' field.
        ''' </summary>
        Public ReadOnly Property PorcPerm_set() As AggregateParameter
            Get
                If _PorcPerm_set_W Is Nothing Then
                    _PorcPerm_set_W = TearOff.PorcPerm_set
                End If
                Return _PorcPerm_set_W
            End Get
        End Property

        Public ReadOnly Property VGV_Set() As AggregateParameter
            Get
                If _VGV_Set_W Is Nothing Then
                    _VGV_Set_W = TearOff.VGV_Set
                End If
                Return _VGV_Set_W
            End Get
        End Property

        Public ReadOnly Property VGVLiq_Set() As AggregateParameter
            Get
                If _VGVLiq_Set_W Is Nothing Then
                    _VGVLiq_Set_W = TearOff.VGVLiq_Set
                End If
                Return _VGVLiq_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Tir_Set read through here twice adds one aggregate, while two reads of TearOff.Tir_Set
        ''' would add two.
        ''' </summary>
        Public ReadOnly Property Tir_Set() As AggregateParameter
            Get
                If _Tir_Set_W Is Nothing Then
                    _Tir_Set_W = TearOff.Tir_Set
                End If
                Return _Tir_Set_W
            End Get
        End Property

        Public ReadOnly Property MTir_Set() As AggregateParameter
            Get
                If _MTir_Set_W Is Nothing Then
                    _MTir_Set_W = TearOff.MTir_Set
                End If
                Return _MTir_Set_W
            End Get
        End Property

        Public ReadOnly Property TxAtratividade_Set() As AggregateParameter
            Get
                If _TxAtratividade_Set_W Is Nothing Then
                    _TxAtratividade_Set_W = TearOff.TxAtratividade_Set
                End If
                Return _TxAtratividade_Set_W
            End Get
        End Property

        Public ReadOnly Property TxReinvestimento_Set() As AggregateParameter
            Get
                If _TxReinvestimento_Set_W Is Nothing Then
                    _TxReinvestimento_Set_W = TearOff.TxReinvestimento_Set
                End If
                Return _TxReinvestimento_Set_W
            End Get
        End Property

        Public ReadOnly Property MargemLiq_Set() As AggregateParameter
            Get
                If _MargemLiq_Set_W Is Nothing Then
                    _MargemLiq_Set_W = TearOff.MargemLiq_Set
                End If
                Return _MargemLiq_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching pattern, but the parameter for ExpMax_Set comes from TearOff.ExpMax_Set.
        ''' </summary>
        Public ReadOnly Property ExpMax_Set() As AggregateParameter
            Get
                If _ExpMax_Set_W Is Nothing Then
                    _ExpMax_Set_W = TearOff.ExpMax_Set
                End If
                Return _ExpMax_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Caches VPL_Set; the cache field is cleared by AggregateClauseReset together with the
        ''' rest.
        ''' </summary>
        Public ReadOnly Property VPL_Set() As AggregateParameter
            Get
                If _VPL_Set_W Is Nothing Then
                    _VPL_Set_W = TearOff.VPL_Set
                End If
                Return _VPL_Set_W
            End Get
        End Property

        Public ReadOnly Property PayBack_Set() As AggregateParameter
            Get
                If _PayBack_Set_W Is Nothing Then
                    _PayBack_Set_W = TearOff.PayBack_Set
                End If
                Return _PayBack_Set_W
            End Get
        End Property

        ''' <summary>
        ''' PayBackMes_Set follows the same lazy pattern as PayBack_Set above, each with its own
        ''' cache field.
        ''' </summary>
        Public ReadOnly Property PayBackMes_Set() As AggregateParameter
            Get
                If _PayBackMes_Set_W Is Nothing Then
                    _PayBackMes_Set_W = TearOff.PayBackMes_Set
                End If
                Return _PayBackMes_Set_W
            End Get
        End Property

        Public ReadOnly Property ValMargemLiq_Set() As AggregateParameter
            Get
                If _ValMargemLiq_Set_W Is Nothing Then
                    _ValMargemLiq_Set_W = TearOff.ValMargemLiq_Set
                End If
                Return _ValMargemLiq_Set_W
            End Get
        End Property

        Public ReadOnly Property TirAno_Set() As AggregateParameter
            Get
                If _TirAno_Set_W Is Nothing Then
                    _TirAno_Set_W = TearOff.TirAno_Set
                End If
                Return _TirAno_Set_W
            End Get
        End Property

        Public ReadOnly Property MTirAno_Set() As AggregateParameter
            Get
                If _MTirAno_Set_W Is Nothing Then
                    _MTirAno_Set_W = TearOff.MTirAno_Set
                End If
                Return _MTirAno_Set_W
            End Get
        End Property

        ''' <summary>
        ''' First read adds MargemLiqCustoTotal_Set to the query; later reads reuse
        ''' _MargemLiqCustoTotal_Set_W.
        ''' </summary>
        Public ReadOnly Property MargemLiqCustoTotal_Set() As AggregateParameter
            Get
                If _MargemLiqCustoTotal_Set_W Is Nothing Then
                    _MargemLiqCustoTotal_Set_W = TearOff.MargemLiqCustoTotal_Set
                End If
                Return _MargemLiqCustoTotal_Set_W
            End Get
        End Property

        Public ReadOnly Property MargemLiqVGVLiq_Set() As AggregateParameter
            Get
                If _MargemLiqVGVLiq_Set_W Is Nothing Then
                    _MargemLiqVGVLiq_Set_W = TearOff.MargemLiqVGVLiq_Set
                End If
                Return _MargemLiqVGVLiq_Set_W
            End Get
        End Property

        Public ReadOnly Property TxFinanciamento_Set() As AggregateParameter
            Get
                If _TxFinanciamento_Set_W Is Nothing Then
                    _TxFinanciamento_Set_W = TearOff.TxFinanciamento_Set
                End If
                Return _TxFinanciamento_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Caches TxInadimplencia_Set until the next reset.
        ''' </summary>
        Public ReadOnly Property TxInadimplencia_Set() As AggregateParameter
            Get
                If _TxInadimplencia_Set_W Is Nothing Then
                    _TxInadimplencia_Set_W = TearOff.TxInadimplencia_Set
                End If
                Return _TxInadimplencia_Set_W
            End Get
        End Property

        Public ReadOnly Property NumMesRecup_Set() As AggregateParameter
            Get
                If _NumMesRecup_Set_W Is Nothing Then
                    _NumMesRecup_Set_W = TearOff.NumMesRecup_Set
                End If
                Return _NumMesRecup_Set_W
            End Get
        End Property

        Public ReadOnly Property CategRecInad_Set() As AggregateParameter
            Get
                If _CategRecInad_Set_W Is Nothing Then
                    _CategRecInad_Set_W = TearOff.CategRecInad_Set
                End If
                Return _CategRecInad_Set_W
            End Get
        End Property

        Public ReadOnly Property CategDespInad_Set() As AggregateParameter
            Get
                If _CategDespInad_Set_W Is Nothing Then
                    _CategDespInad_Set_W = TearOff.CategDespInad_Set
                End If
                Return _CategDespInad_Set_W
            End Get
        End Property

        Public ReadOnly Property ModVendaInad_Set() As AggregateParameter
            Get
                If _ModVendaInad_Set_W Is Nothing Then
                    _ModVendaInad_Set_W = TearOff.ModVendaInad_Set
                End If
                Return _ModVendaInad_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy fetch and store for CategPermuta_Set.
        ''' </summary>
        Public ReadOnly Property CategPermuta_Set() As AggregateParameter
            Get
                If _CategPermuta_Set_W Is Nothing Then
                    _CategPermuta_Set_W = TearOff.CategPermuta_Set
                End If
                Return _CategPermuta_Set_W
            End Get
        End Property

        Public ReadOnly Property BasCalcPermuta_Set() As AggregateParameter
            Get
                If _BasCalcPermuta_Set_W Is Nothing Then
                    _BasCalcPermuta_Set_W = TearOff.BasCalcPermuta_Set
                End If
                Return _BasCalcPermuta_Set_W
            End Get
        End Property

        Public ReadOnly Property LimitePermuta_Set() As AggregateParameter
            Get
                If _LimitePermuta_Set_W Is Nothing Then
                    _LimitePermuta_Set_W = TearOff.LimitePermuta_Set
                End If
                Return _LimitePermuta_Set_W
            End Get
        End Property

        Public ReadOnly Property MesInicioPermuta_Set() As AggregateParameter
            Get
                If _MesInicioPermuta_Set_W Is Nothing Then
                    _MesInicioPermuta_Set_W = TearOff.MesInicioPermuta_Set
                End If
                Return _MesInicioPermuta_Set_W
            End Get
        End Property

        ''' <summary>
        ''' InicioPermPayBack_Set is added once per reset cycle through its cache field.
        ''' </summary>
        Public ReadOnly Property InicioPermPayBack_Set() As AggregateParameter
            Get
                If _InicioPermPayBack_Set_W Is Nothing Then
                    _InicioPermPayBack_Set_W = TearOff.InicioPermPayBack_Set
                End If
                Return _InicioPermPayBack_Set_W
            End Get
        End Property

        Public ReadOnly Property NumParcPermuta_Set() As AggregateParameter
            Get
                If _NumParcPermuta_Set_W Is Nothing Then
                    _NumParcPermuta_Set_W = TearOff.NumParcPermuta_Set
                End If
                Return _NumParcPermuta_Set_W
            End Get
        End Property

        ''' <summary>
        ''' The cached counterpart of the where tear-off property of the same name is a different
        ''' object: this one adds an aggregate, not an equality condition.
        ''' </summary>
        Public ReadOnly Property BCalcPermInicioPagto_Set() As AggregateParameter
            Get
                If _BCalcPermInicioPagto_Set_W Is Nothing Then
                    _BCalcPermInicioPagto_Set_W = TearOff.BCalcPermInicioPagto_Set
                End If
                Return _BCalcPermInicioPagto_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Caches TaxaAdmPerFisica_Set; this does not interact with the where tear-off property of
        ''' the same name.
        ''' </summary>
        Public ReadOnly Property TaxaAdmPerFisica_Set() As AggregateParameter
            Get
                If _TaxaAdmPerFisica_Set_W Is Nothing Then
                    _TaxaAdmPerFisica_Set_W = TearOff.TaxaAdmPerFisica_Set
                End If
                Return _TaxaAdmPerFisica_Set_W
            End Get
        End Property

        Public ReadOnly Property CategPerFisica_Set() As AggregateParameter
            Get
                If _CategPerFisica_Set_W Is Nothing Then
                    _CategPerFisica_Set_W = TearOff.CategPerFisica_Set
                End If
                Return _CategPerFisica_Set_W
            End Get
        End Property

        ''' <summary>
        ''' Last cached aggregate property; its field is cleared at the end of
        ''' AggregateClauseReset's list.
        ''' </summary>
        Public ReadOnly Property CategAdmPerFisica_Set() As AggregateParameter
            Get
                If _CategAdmPerFisica_Set_W Is Nothing Then
                    _CategAdmPerFisica_Set_W = TearOff.CategAdmPerFisica_Set
                End If
                ' Returns the stored parameter, whether it was just created or cached by an
                ' earlier read.
                Return _CategAdmPerFisica_Set_W
            End Get
        End Property

        ''' <summary>
        ''' One cache field per cached property, all starting as Nothing so the first read of each
        ''' goes through the tear-off; each one added here must also be cleared in
        ''' AggregateClauseReset.
        ''' </summary>
        Private _Num_Set_W As AggregateParameter = Nothing
        Private _NumContEmpree_Set_W As AggregateParameter = Nothing
        Private _CodEmpree_Set_W As AggregateParameter = Nothing
        Private _Emp_Set_W As AggregateParameter = Nothing
        Private _Status_Set_W As AggregateParameter = Nothing
        Private _DataCad_Set_W As AggregateParameter = Nothing
        Private _UsrCad_Set_W As AggregateParameter = Nothing
        Private _DataAprov_Set_W As AggregateParameter = Nothing
        Private _UsrAprov_Set_W As AggregateParameter = Nothing
        Private _DtInicio_Set_W As AggregateParameter = Nothing
        Private _DtFim_Set_W As AggregateParameter = Nothing
        Private _Anexos_Set_W As AggregateParameter = Nothing
        Private _PorcPerm_set_W As AggregateParameter = Nothing
        Private _VGV_Set_W As AggregateParameter = Nothing
        Private _VGVLiq_Set_W As AggregateParameter = Nothing
        Private _Tir_Set_W As AggregateParameter = Nothing
        Private _MTir_Set_W As AggregateParameter = Nothing
        Private _TxAtratividade_Set_W As AggregateParameter = Nothing
        Private _TxReinvestimento_Set_W As AggregateParameter = Nothing
        Private _MargemLiq_Set_W As AggregateParameter = Nothing
        Private _ExpMax_Set_W As AggregateParameter = Nothing
        Private _VPL_Set_W As AggregateParameter = Nothing
        Private _PayBack_Set_W As AggregateParameter = Nothing
        Private _PayBackMes_Set_W As AggregateParameter = Nothing
        Private _ValMargemLiq_Set_W As AggregateParameter = Nothing
        Private _TirAno_Set_W As AggregateParameter = Nothing
        Private _MTirAno_Set_W As AggregateParameter = Nothing
        Private _MargemLiqCustoTotal_Set_W As AggregateParameter = Nothing
        Private _MargemLiqVGVLiq_Set_W As AggregateParameter = Nothing
        Private _TxFinanciamento_Set_W As AggregateParameter = Nothing
        Private _TxInadimplencia_Set_W As AggregateParameter = Nothing
        Private _NumMesRecup_Set_W As AggregateParameter = Nothing
        Private _CategRecInad_Set_W As AggregateParameter = Nothing
        Private _CategDespInad_Set_W As AggregateParameter = Nothing
        Private _ModVendaInad_Set_W As AggregateParameter = Nothing
        Private _CategPermuta_Set_W As AggregateParameter = Nothing
        Private _BasCalcPermuta_Set_W As AggregateParameter = Nothing
        Private _LimitePermuta_Set_W As AggregateParameter = Nothing
        Private _MesInicioPermuta_Set_W As AggregateParameter = Nothing
        Private _InicioPermPayBack_Set_W As AggregateParameter = Nothing
        Private _NumParcPermuta_Set_W As AggregateParameter = Nothing
        Private _BCalcPermInicioPagto_Set_W As AggregateParameter = Nothing
        Private _TaxaAdmPerFisica_Set_W As AggregateParameter = Nothing
        Private _CategPerFisica_Set_W As AggregateParameter = Nothing
        Private _CategAdmPerFisica_Set_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Clears every cache field and then flushes the query's aggregate parameters, so after
        ''' this call the query holds no aggregates and the next read of any property adds a new
        ''' one.
        ''' </summary>
        Public Sub AggregateClauseReset()

        ' Clearing the caches is required: without it the properties would keep returning
        ' parameters the flushed query no longer holds, and later reads would never add them back.
        _Num_Set_W = Nothing
        _NumContEmpree_Set_W = Nothing
        _CodEmpree_Set_W = Nothing
        _Emp_Set_W = Nothing
        _Status_Set_W = Nothing
        _DataCad_Set_W = Nothing
        _UsrCad_Set_W = Nothing
        _DataAprov_Set_W = Nothing
        _UsrAprov_Set_W = Nothing
        _DtInicio_Set_W = Nothing
        _DtFim_Set_W = Nothing
        _Anexos_Set_W = Nothing
        _PorcPerm_set_W = Nothing
        _VGV_Set_W = Nothing
        _VGVLiq_Set_W = Nothing
        _Tir_Set_W = Nothing
        _MTir_Set_W = Nothing
        _TxAtratividade_Set_W = Nothing
        _TxReinvestimento_Set_W = Nothing
        _MargemLiq_Set_W = Nothing
        _ExpMax_Set_W = Nothing
        _VPL_Set_W = Nothing
        _PayBack_Set_W = Nothing
        _PayBackMes_Set_W = Nothing
        _ValMargemLiq_Set_W = Nothing
        _TirAno_Set_W = Nothing
        _MTirAno_Set_W = Nothing
        _MargemLiqCustoTotal_Set_W = Nothing
        _MargemLiqVGVLiq_Set_W = Nothing
        _TxFinanciamento_Set_W = Nothing
        _TxInadimplencia_Set_W = Nothing
        _NumMesRecup_Set_W = Nothing
        _CategRecInad_Set_W = Nothing
        _CategDespInad_Set_W = Nothing
        _ModVendaInad_Set_W = Nothing
        _CategPermuta_Set_W = Nothing
        _BasCalcPermuta_Set_W = Nothing
        _LimitePermuta_Set_W = Nothing
        _MesInicioPermuta_Set_W = Nothing
        _InicioPermPayBack_Set_W = Nothing
        _NumParcPermuta_Set_W = Nothing
        _BCalcPermInicioPagto_Set_W = Nothing
        _TaxaAdmPerFisica_Set_W = Nothing
        _CategPerFisica_Set_W = Nothing
        _CategAdmPerFisica_Set_W = Nothing
            ' The flush is just as necessary: clearing only the caches would leave the old
            ' aggregates in the query, and the next reads would add duplicates beside them.
            Me._entity.Query.FlushAggregateParameters()
        End Sub

        ''' <summary>
        ''' The entity given to the constructor; both the tear-off properties and
        ''' AggregateClauseReset reach its Query through this field.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class


#End Region

End Class
