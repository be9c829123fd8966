' Builds query pieces for the _Provisionamento entity, one column at a time. WhereClause's
' tear-off properties each add an equality filter on one column to the entity's query, and
' AggregateClause adds aggregate parameters per column. A read of a cached AggregateClause
' property checks its slot. On a miss it creates the TearOff object if needed, lets the tear-off
' build the parameter from the column name and its Parameters definition, add it to the entity's
' Query and return it, then stores it. Every parameter lands on the Query of the entity the clause
' was built with, which is the state all members share. AggregateClauseReset empties the slots and
' flushes the query's aggregates, so it belongs between one query's aggregate choices and the
' next.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Provisionamento
Inherits SqlClientEntity


    #Region "Where Clause"
    Partial Public Class WhereClause

        #Region "TearOff's"
        Partial Public class TearOffWhereParameter

        ''' <summary>
        ''' Every property in this class filters with WhereParameter.Operand.Equal, and none in this
        ''' file offers another operand, so a range or inequality on these columns needs a
        ''' WhereParameter built and added some other way.
        ''' </summary>
        Public ReadOnly Property BaseRemuneracao_Prov() As WhereParameter
            Get
                ' Each read builds a new equality filter on the column, using the column's
                ' definition from Parameters, and adds it to the entity's query before
                ' returning it. Nothing is cached, so reading the property twice adds two
                ' conditions on the same column. The same holds for every property in this
                ' class.
                Dim where As WhereParameter = New WhereParameter("BaseRemuneracao_Prov", Parameters.BaseRemuneracao_Prov, WhereParameter.Operand.Equal)
                ' The filter is added under the entity's QuerySource. This line needs _clause
                ' and its entity to be set, or it throws NullReferenceException.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                ' The reference returned is the one just passed to AddWhereParemeter; this getter
                ' makes no copy of it.
                Return where
            End Get
        End Property


        Public ReadOnly Property ValorVerbasFixas_Prov() As WhereParameter
            Get
                ' The first argument is the column name as a literal string, separate from the
                ' property name, so renaming the property alone leaves the filter on the same
                ' column.
                Dim where As WhereParameter = New WhereParameter("ValorVerbasFixas_Prov", Parameters.ValorVerbasFixas_Prov, WhereParameter.Operand.Equal)
                ' A read inside a loop of three passes adds three ValorVerbasFixas_Prov filters,
                ' because nothing here checks whether the column already has one.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


        Public ReadOnly Property ValorMedias_Prov() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("ValorMedias_Prov", Parameters.ValorMedias_Prov, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


        Public ReadOnly Property ValorSalario_Prov() As WhereParameter
            Get
                ' Any tool that reads properties, such as a debugger watch, runs this getter too
                ' and so adds another ValorSalario_Prov filter each time it evaluates it.
                Dim where As WhereParameter = New WhereParameter("ValorSalario_Prov", Parameters.ValorSalario_Prov, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


        Public ReadOnly Property DataCad_Prov() As WhereParameter
            Get
                ' DataCad_Prov gets the same Equal operand as the numeric columns; nothing in this
                ' getter adapts the comparison to the kind of data the column holds.
                Dim where As WhereParameter = New WhereParameter("DataCad_Prov", Parameters.DataCad_Prov, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


        Public ReadOnly Property UsrCad_Prov() As WhereParameter
            Get
                ' UsrCad_Prov is filtered on its own; reading both it and DataCad_Prov adds two
                ' separate conditions, one per column.
                Dim where As WhereParameter = New WhereParameter("UsrCad_Prov", Parameters.UsrCad_Prov, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


        Public ReadOnly Property ValorCalculo_Prov() As WhereParameter
            Get
                ' Each of the four ValorCalculo columns has its own property, so reading
                ' ValorCalculo_Prov adds no filter on ValorCalculoTerco_Prov,
                ' ValorCalculoDobro_Prov or ValorCalculoDobroTerco_Prov.
                Dim where As WhereParameter = New WhereParameter("ValorCalculo_Prov", Parameters.ValorCalculo_Prov, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


        Public ReadOnly Property ValorCalculoTerco_Prov() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("ValorCalculoTerco_Prov", Parameters.ValorCalculoTerco_Prov, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


        Public ReadOnly Property ValorCalculoDobro_Prov() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("ValorCalculoDobro_Prov", Parameters.ValorCalculoDobro_Prov, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


        Public ReadOnly Property ValorCalculoDobroTerco_Prov() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("ValorCalculoDobroTerco_Prov", Parameters.ValorCalculoDobroTerco_Prov, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


        Public ReadOnly Property Num_Prov() As WhereParameter
            Get
                ' No value is set on the filter in this getter; it carries only the column name,
                ' the Parameters definition and the operand.
                Dim where As WhereParameter = New WhereParameter("Num_Prov", Parameters.Num_Prov, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


        Public ReadOnly Property EmpresaProc_Prov() As WhereParameter
            Get
                ' Filters EmpresaProc_Prov only. That is a different column name from
                ' Empresa_Prov, which this file reaches only through AggregateClause.
                Dim where As WhereParameter = New WhereParameter("EmpresaProc_Prov", Parameters.EmpresaProc_Prov, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


        Public ReadOnly Property ObraProc_Prov() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("ObraProc_Prov", Parameters.ObraProc_Prov, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


        Public ReadOnly Property QtdeAvosUmTerco_Prov() As WhereParameter
            Get
                ' Any new column filter here follows the same three steps: build with name,
                ' definition and operand, add under the entity's QuerySource, then return the same
                ' object.
                Dim where As WhereParameter = New WhereParameter("QtdeAvosUmTerco_Prov", Parameters.QtdeAvosUmTerco_Prov, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


        End Class
        #End Region	

    End Class
    #End Region	

    #Region "Aggregate Clause"
    <ComVisible(False)> _
    Partial Public Class AggregateClause

''' <summary>
''' Gives access to one aggregate parameter per column of the provision table, each
''' added to the entity's query. The entity passed here is the one whose Query receives
''' every parameter built through this clause and is flushed by AggregateClauseReset.
''' </summary>
Public Sub New(ByVal entity As BusinessEntity)
' The entity is stored without a check; a Nothing entity raises no error here and only fails when
' a property or AggregateClauseReset reaches _entity.Query.
Me._entity = entity
End Sub

        ''' <summary>
        ''' Created on first use and then kept for the life of this clause. AggregateClauseReset
        ''' leaves it in place, so the same tear-off object serves every query built through
        ''' this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' On the first read _tearOff is Nothing, so one tear-off is built; every later
                ' read skips this branch and returns the stored one.
                If _tearOff Is Nothing Then
                    ' Passing Me lets the tear-off reach this clause's _entity, so cached and
                    ' uncached reads both add to the same Query.
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
<ComVisible(False)> _
Partial Public class TearOffAggregateParameter

            ''' <summary>
            ''' Keeps the owning clause so each property can reach that clause's entity and its
            ''' query.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                ' The clause is accepted without a check; a Nothing clause causes a
                ' NullReferenceException at the first property read, not here.
                Me._clause = clause
            End Sub

      Public ReadOnly Property Empresa_Prov() As AggregateParameter
       Get
        ' Unlike the cached properties on AggregateClause, every read here creates
        ' a new parameter and adds it to the query. Two reads therefore put two
        ' aggregates on Empresa_Prov. The same holds for every property in this
        ' class, so keep the returned object rather than reading the property
        ' again.
        Dim where As AggregateParameter = New AggregateParameter("Empresa_Prov", Parameters.Empresa_Prov)
        ' Aggregates are added without a QuerySource, unlike the where filters, which pass the
        ' entity's QuerySource to AddWhereParemeter.
        Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property

      Public ReadOnly Property Obra_Prov() As AggregateParameter
       Get
        ' Obra_Prov is also reachable through the cached Obra_Prov on AggregateClause; reading the
        ' cached one once and this one once adds two Obra_Prov aggregates.
        Dim where As AggregateParameter = New AggregateParameter("Obra_Prov", Parameters.Obra_Prov)
        Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property

      Public ReadOnly Property NumCapRH_Prov() As AggregateParameter
       Get
        Dim where As AggregateParameter = New AggregateParameter("NumCapRH_Prov", Parameters.NumCapRH_Prov)
        Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property

      Public ReadOnly Property DataFolha_Prov() As AggregateParameter
       Get
        ' The AggregateParameter is built from only the column name and its Parameters definition;
        ' no operand or aggregate function is chosen in this getter.
        Dim where As AggregateParameter = New AggregateParameter("DataFolha_Prov", Parameters.DataFolha_Prov)
        Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property

      Public ReadOnly Property Tipo_Prov() As AggregateParameter
       Get
        Dim where As AggregateParameter = New AggregateParameter("Tipo_Prov", Parameters.Tipo_Prov)
        Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property

      Public ReadOnly Property QtdeAvos_Prov() As AggregateParameter
       Get
        Dim where As AggregateParameter = New AggregateParameter("QtdeAvos_Prov", Parameters.QtdeAvos_Prov)
        Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property

      Public ReadOnly Property ValorRemuneracao_Prov() As AggregateParameter
       Get
        Dim where As AggregateParameter = New AggregateParameter("ValorRemuneracao_Prov", Parameters.ValorRemuneracao_Prov)
        Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property

      Public ReadOnly Property ProvisaoRemuneracaoMes_Prov() As AggregateParameter
       Get
        Dim where As AggregateParameter = New AggregateParameter("ProvisaoRemuneracaoMes_Prov", Parameters.ProvisaoRemuneracaoMes_Prov)
        Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property

      Public ReadOnly Property ProvisaoRemuneracaoAcum_Prov() As AggregateParameter
       Get
        Dim where As AggregateParameter = New AggregateParameter("ProvisaoRemuneracaoAcum_Prov", Parameters.ProvisaoRemuneracaoAcum_Prov)
        Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property

      Public ReadOnly Property CAPRemuneracao_Prov() As AggregateParameter
       Get
        Dim where As AggregateParameter = New AggregateParameter("CAPRemuneracao_Prov", Parameters.CAPRemuneracao_Prov)
        Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property

      Public ReadOnly Property CAPFGTS_Prov() As AggregateParameter
       Get
        ' Each read here adds to the query at once. This file has no way to remove a single
        ' aggregate, only the full flush in AggregateClauseReset.
        Dim where As AggregateParameter = New AggregateParameter("CAPFGTS_Prov", Parameters.CAPFGTS_Prov)
        Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property

      Public ReadOnly Property CAPINSS_Prov() As AggregateParameter
       Get
        Dim where As AggregateParameter = New AggregateParameter("CAPINSS_Prov", Parameters.CAPINSS_Prov)
        Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property

      Public ReadOnly Property ValorFGTSAcum_Prov() As AggregateParameter
       Get
        Dim where As AggregateParameter = New AggregateParameter("ValorFGTSAcum_Prov", Parameters.ValorFGTSAcum_Prov)
        Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property

      Public ReadOnly Property ValorInssAcum_Prov() As AggregateParameter
       Get
        Dim where As AggregateParameter = New AggregateParameter("ValorInssAcum_Prov", Parameters.ValorInssAcum_Prov)
        Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property

      Public ReadOnly Property ValorFGTSMes_Prov() As AggregateParameter
       Get
        Dim where As AggregateParameter = New AggregateParameter("ValorFGTSMes_Prov", Parameters.ValorFGTSMes_Prov)
        Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property

      Public ReadOnly Property ValorInssMes_Prov() As AggregateParameter
       Get
        Dim where As AggregateParameter = New AggregateParameter("ValorInssMes_Prov", Parameters.ValorInssMes_Prov)
        Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property

      Public ReadOnly Property ValorBaixaMes_Prov() As AggregateParameter
       Get
        Dim where As AggregateParameter = New AggregateParameter("ValorBaixaMes_Prov", Parameters.ValorBaixaMes_Prov)
        Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property

      Public ReadOnly Property BaseRemuneracao_Prov() As AggregateParameter
       Get
        ' This shares its column name with the BaseRemuneracao_Prov where filter, but it goes
        ' through AddAggregateParameter rather than AddWhereParemeter, and AggregateClauseReset
        ' flushes it with the other aggregates.
        Dim where As AggregateParameter = New AggregateParameter("BaseRemuneracao_Prov", Parameters.BaseRemuneracao_Prov)
        Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property

      Public ReadOnly Property ValorVerbasFixas_Prov() As AggregateParameter
       Get
        Dim where As AggregateParameter = New AggregateParameter("ValorVerbasFixas_Prov", Parameters.ValorVerbasFixas_Prov)
        Me._clause._entity.Query.AddAggregateParameter(where)
        Return where
       End Get
      End Property

      ''' <summary>
      ''' Set only by the constructor; every property here depends on it to reach the
      ''' query.
      ''' </summary>
      Private _clause As AggregateClause

End Class
        #End Region	

Public ReadOnly Property Empresa_Prov() As AggregateParameter
Get
	' The first read builds the parameter through TearOff, which adds it to the
	' query, and caches it. Later reads return that same instance without adding
	' again, so reading Empresa_Prov twice still gives one aggregate on the
	' column. Every property below follows this pattern, and each stays cached
	' until AggregateClauseReset.
	If _Empresa_Prov_W Is Nothing Then
		' Worked case: a reset leaves the slot Nothing. The first read takes this branch, and
		' TearOff.Empresa_Prov adds one aggregate, which is stored. A second read skips the
		' branch, so the query still holds one. Reading TearOff.Empresa_Prov directly afterwards
		' would make it two.
		_Empresa_Prov_W = TearOff.Empresa_Prov
	End If
	Return _Empresa_Prov_W
End Get
End Property

Public ReadOnly Property Obra_Prov() As AggregateParameter
Get
	If _Obra_Prov_W Is Nothing Then
		' The slot is filled with the tear-off's return value, which is the very object that
		' getter passed to AddAggregateParameter.
		_Obra_Prov_W = TearOff.Obra_Prov
	End If
	Return _Obra_Prov_W
End Get
End Property

Public ReadOnly Property NumCapRH_Prov() As AggregateParameter
Get
	If _NumCapRH_Prov_W Is Nothing Then
		' This slot stays filled across queries until AggregateClauseReset. A second query that
		' reuses this clause without a reset keeps the NumCapRH_Prov aggregate from the first.
		_NumCapRH_Prov_W = TearOff.NumCapRH_Prov
	End If
	Return _NumCapRH_Prov_W
End Get
End Property

Public ReadOnly Property DataFolha_Prov() As AggregateParameter
Get
	If _DataFolha_Prov_W Is Nothing Then
		_DataFolha_Prov_W = TearOff.DataFolha_Prov
	End If
	Return _DataFolha_Prov_W
End Get
End Property

Public ReadOnly Property Tipo_Prov() As AggregateParameter
Get
	If _Tipo_Prov_W Is Nothing Then
		_Tipo_Prov_W = TearOff.Tipo_Prov
	End If
	Return _Tipo_Prov_W
End Get
End Property

Public ReadOnly Property QtdeAvos_Prov() As AggregateParameter
Get
	If _QtdeAvos_Prov_W Is Nothing Then
		_QtdeAvos_Prov_W = TearOff.QtdeAvos_Prov
	End If
	Return _QtdeAvos_Prov_W
End Get
End Property

Public ReadOnly Property ValorRemuneracao_Prov() As AggregateParameter
Get
	If _ValorRemuneracao_Prov_W Is Nothing Then
		_ValorRemuneracao_Prov_W = TearOff.ValorRemuneracao_Prov
	End If
	Return _ValorRemuneracao_Prov_W
End Get
End Property

Public ReadOnly Property ProvisaoRemuneracaoMes_Prov() As AggregateParameter
Get
	If _ProvisaoRemuneracaoMes_Prov_W Is Nothing Then
		_ProvisaoRemuneracaoMes_Prov_W = TearOff.ProvisaoRemuneracaoMes_Prov
	End If
	Return _ProvisaoRemuneracaoMes_Prov_W
End Get
End Property

Public ReadOnly Property ProvisaoRemuneracaoAcum_Prov() As AggregateParameter
Get
	If _ProvisaoRemuneracaoAcum_Prov_W Is Nothing Then
		_ProvisaoRemuneracaoAcum_Prov_W = TearOff.ProvisaoRemuneracaoAcum_Prov
	End If
	Return _ProvisaoRemuneracaoAcum_Prov_W
End Get
End Property

Public ReadOnly Property CAPRemuneracao_Prov() As AggregateParameter
Get
	If _CAPRemuneracao_Prov_W Is Nothing Then
		_CAPRemuneracao_Prov_W = TearOff.CAPRemuneracao_Prov
	End If
	Return _CAPRemuneracao_Prov_W
End Get
End Property

Public ReadOnly Property CAPFGTS_Prov() As AggregateParameter
Get
	If _CAPFGTS_Prov_W Is Nothing Then
		_CAPFGTS_Prov_W = TearOff.CAPFGTS_Prov
	End If
	Return _CAPFGTS_Prov_W
End Get
End Property

Public ReadOnly Property CAPINSS_Prov() As AggregateParameter
Get
	If _CAPINSS_Prov_W Is Nothing Then
		_CAPINSS_Prov_W = TearOff.CAPINSS_Prov
	End If
	Return _CAPINSS_Prov_W
End Get
End Property

Public ReadOnly Property ValorFGTSAcum_Prov() As AggregateParameter
Get
	If _ValorFGTSAcum_Prov_W Is Nothing Then
		_ValorFGTSAcum_Prov_W = TearOff.ValorFGTSAcum_Prov
	End If
	Return _ValorFGTSAcum_Prov_W
End Get
End Property

Public ReadOnly Property ValorInssAcum_Prov() As AggregateParameter
Get
	If _ValorInssAcum_Prov_W Is Nothing Then
		_ValorInssAcum_Prov_W = TearOff.ValorInssAcum_Prov
	End If
	Return _ValorInssAcum_Prov_W
End Get
End Property

Public ReadOnly Property ValorFGTSMes_Prov() As AggregateParameter
Get
	If _ValorFGTSMes_Prov_W Is Nothing Then
		_ValorFGTSMes_Prov_W = TearOff.ValorFGTSMes_Prov
	End If
	Return _ValorFGTSMes_Prov_W
End Get
End Property

Public ReadOnly Property ValorInssMes_Prov() As AggregateParameter
Get
	If _ValorInssMes_Prov_W Is Nothing Then
		_ValorInssMes_Prov_W = TearOff.ValorInssMes_Prov
	End If
	Return _ValorInssMes_Prov_W
End Get
End Property

Public ReadOnly Property ValorBaixaMes_Prov() As AggregateParameter
Get
	If _ValorBaixaMes_Prov_W Is Nothing Then
		_ValorBaixaMes_Prov_W = TearOff.ValorBaixaMes_Prov
	End If
	Return _ValorBaixaMes_Prov_W
End Get
End Property

Public ReadOnly Property BaseRemuneracao_Prov() As AggregateParameter
Get
	If _BaseRemuneracao_Prov_W Is Nothing Then
		_BaseRemuneracao_Prov_W = TearOff.BaseRemuneracao_Prov
	End If
	Return _BaseRemuneracao_Prov_W
End Get
End Property

Public ReadOnly Property ValorVerbasFixas_Prov() As AggregateParameter
Get
	If _ValorVerbasFixas_Prov_W Is Nothing Then
		_ValorVerbasFixas_Prov_W = TearOff.ValorVerbasFixas_Prov
	End If
	Return _ValorVerbasFixas_Prov_W
End Get
End Property

Public ReadOnly Property ValorMedias_Prov() As AggregateParameter
Get
	If _ValorMedias_Prov_W Is Nothing Then
		' ValorMedias_Prov and the columns after it are read through TearOff in the same way as
		' the ones before, and each still adds at most once per reset through this property.
		_ValorMedias_Prov_W = TearOff.ValorMedias_Prov
	End If
	Return _ValorMedias_Prov_W
End Get
End Property

Public ReadOnly Property ValorSalario_Prov() As AggregateParameter
Get
	If _ValorSalario_Prov_W Is Nothing Then
		' Once cached, the stored object is returned as it is, with any changes the caller made to
		' it; the property never rebuilds it before a reset.
		_ValorSalario_Prov_W = TearOff.ValorSalario_Prov
	End If
	Return _ValorSalario_Prov_W
End Get
End Property

Public ReadOnly Property DataCad_Prov() As AggregateParameter
Get
	If _DataCad_Prov_W Is Nothing Then
		_DataCad_Prov_W = TearOff.DataCad_Prov
	End If
	Return _DataCad_Prov_W
End Get
End Property

Public ReadOnly Property UsrCad_Prov() As AggregateParameter
Get
	If _UsrCad_Prov_W Is Nothing Then
		_UsrCad_Prov_W = TearOff.UsrCad_Prov
	End If
	Return _UsrCad_Prov_W
End Get
End Property

Public ReadOnly Property ValorCalculo_Prov() As AggregateParameter
Get
	If _ValorCalculo_Prov_W Is Nothing Then
		_ValorCalculo_Prov_W = TearOff.ValorCalculo_Prov
	End If
	Return _ValorCalculo_Prov_W
End Get
End Property

Public ReadOnly Property ValorCalculoTerco_Prov() As AggregateParameter
Get
	If _ValorCalculoTerco_Prov_W Is Nothing Then
		_ValorCalculoTerco_Prov_W = TearOff.ValorCalculoTerco_Prov
	End If
	Return _ValorCalculoTerco_Prov_W
End Get
End Property

Public ReadOnly Property ValorCalculoDobro_Prov() As AggregateParameter
Get
	If _ValorCalculoDobro_Prov_W Is Nothing Then
		_ValorCalculoDobro_Prov_W = TearOff.ValorCalculoDobro_Prov
	End If
	Return _ValorCalculoDobro_Prov_W
End Get
End Property

Public ReadOnly Property ValorCalculoDobroTerco_Prov() As AggregateParameter
Get
	If _ValorCalculoDobroTerco_Prov_W Is Nothing Then
		_ValorCalculoDobroTerco_Prov_W = TearOff.ValorCalculoDobroTerco_Prov
	End If
	Return _ValorCalculoDobroTerco_Prov_W
End Get
End Property

Public ReadOnly Property Num_Prov() As AggregateParameter
Get
	If _Num_Prov_W Is Nothing Then
		' This Num_Prov aggregate is independent of the Num_Prov where filter; the two clauses
		' keep no link between their parameters.
		_Num_Prov_W = TearOff.Num_Prov
	End If
	Return _Num_Prov_W
End Get
End Property

Public ReadOnly Property EmpresaProc_Prov() As AggregateParameter
Get
	If _EmpresaProc_Prov_W Is Nothing Then
		_EmpresaProc_Prov_W = TearOff.EmpresaProc_Prov
	End If
	Return _EmpresaProc_Prov_W
End Get
End Property

Public ReadOnly Property ObraProc_Prov() As AggregateParameter
Get
	If _ObraProc_Prov_W Is Nothing Then
		_ObraProc_Prov_W = TearOff.ObraProc_Prov
	End If
	Return _ObraProc_Prov_W
End Get
End Property

Public ReadOnly Property QtdeAvosUmTerco_Prov() As AggregateParameter
Get
	If _QtdeAvosUmTerco_Prov_W Is Nothing Then
		' A new column needs its own property here, a slot field below and a line in
		' AggregateClauseReset; without that line its cached parameter would survive a reset.
		_QtdeAvosUmTerco_Prov_W = TearOff.QtdeAvosUmTerco_Prov
	End If
	Return _QtdeAvosUmTerco_Prov_W
End Get
End Property

''' <summary>
''' One cache slot per column. It is Nothing until the column's property is first read,
''' and Nothing again after AggregateClauseReset. Nothing only means the cached property
''' has not added an aggregate since the last reset. A parameter added straight through
''' TearOff leaves the slot untouched.
''' </summary>
Private _Empresa_Prov_W As AggregateParameter = Nothing
''' <summary>
''' Each slot pairs with the cached property of the same name above and with one assignment in
''' AggregateClauseReset.
''' </summary>
Private _Obra_Prov_W As AggregateParameter = Nothing
Private _NumCapRH_Prov_W As AggregateParameter = Nothing
Private _DataFolha_Prov_W As AggregateParameter = Nothing
Private _Tipo_Prov_W As AggregateParameter = Nothing
Private _QtdeAvos_Prov_W As AggregateParameter = Nothing
Private _ValorRemuneracao_Prov_W As AggregateParameter = Nothing
Private _ProvisaoRemuneracaoMes_Prov_W As AggregateParameter = Nothing
Private _ProvisaoRemuneracaoAcum_Prov_W As AggregateParameter = Nothing
Private _CAPRemuneracao_Prov_W As AggregateParameter = Nothing
Private _CAPFGTS_Prov_W As AggregateParameter = Nothing
Private _CAPINSS_Prov_W As AggregateParameter = Nothing
Private _ValorFGTSAcum_Prov_W As AggregateParameter = Nothing
Private _ValorInssAcum_Prov_W As AggregateParameter = Nothing
Private _ValorFGTSMes_Prov_W As AggregateParameter = Nothing
Private _ValorInssMes_Prov_W As AggregateParameter = Nothing
Private _ValorBaixaMes_Prov_W As AggregateParameter = Nothing
Private _BaseRemuneracao_Prov_W As AggregateParameter = Nothing
Private _ValorVerbasFixas_Prov_W As AggregateParameter = Nothing
Private _ValorMedias_Prov_W As AggregateParameter = Nothing
Private _ValorSalario_Prov_W As AggregateParameter = Nothing
Private _DataCad_Prov_W As AggregateParameter = Nothing
Private _UsrCad_Prov_W As AggregateParameter = Nothing
Private _ValorCalculo_Prov_W As AggregateParameter = Nothing
Private _ValorCalculoTerco_Prov_W As AggregateParameter = Nothing
Private _ValorCalculoDobro_Prov_W As AggregateParameter = Nothing
Private _ValorCalculoDobroTerco_Prov_W As AggregateParameter = Nothing
Private _Num_Prov_W As AggregateParameter = Nothing
Private _EmpresaProc_Prov_W As AggregateParameter = Nothing
Private _ObraProc_Prov_W As AggregateParameter = Nothing
Private _QtdeAvosUmTerco_Prov_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Every aggregate built through this clause, cached or not, is added to this entity's
        ''' Query.
        ''' </summary>
        Private _entity As BusinessEntity
''' <summary>
''' Nothing until TearOff is first read.
''' </summary>
Private _tearOff As TearOffAggregateParameter

''' <summary>
''' Drops every cached aggregate parameter and removes all aggregate parameters from the
''' entity's query, including any added straight through TearOff. After this, the next
''' read of any property below builds and adds a fresh parameter. Call it before
''' choosing aggregates for a new query, or the earlier choices stay on the query.
''' </summary>
Public Sub AggregateClauseReset()

' This method changes only the slots and the query's aggregates. It leaves _tearOff in place and
' does nothing to filters added through WhereClause.
_Empresa_Prov_W = Nothing
_Obra_Prov_W = Nothing
_NumCapRH_Prov_W = Nothing
_DataFolha_Prov_W = Nothing
_Tipo_Prov_W = Nothing
_QtdeAvos_Prov_W = Nothing
_ValorRemuneracao_Prov_W = Nothing
_ProvisaoRemuneracaoMes_Prov_W = Nothing
_ProvisaoRemuneracaoAcum_Prov_W = Nothing
_CAPRemuneracao_Prov_W = Nothing
_CAPFGTS_Prov_W = Nothing
_CAPINSS_Prov_W = Nothing
_ValorFGTSAcum_Prov_W = Nothing
_ValorInssAcum_Prov_W = Nothing
_ValorFGTSMes_Prov_W = Nothing
_ValorInssMes_Prov_W = Nothing
_ValorBaixaMes_Prov_W = Nothing
_BaseRemuneracao_Prov_W = Nothing
_ValorVerbasFixas_Prov_W = Nothing
_ValorMedias_Prov_W = Nothing
_ValorSalario_Prov_W = Nothing
_DataCad_Prov_W = Nothing
_UsrCad_Prov_W = Nothing
_ValorCalculo_Prov_W = Nothing
_ValorCalculoTerco_Prov_W = Nothing
_ValorCalculoDobro_Prov_W = Nothing
_ValorCalculoDobroTerco_Prov_W = Nothing
_Num_Prov_W = Nothing
_EmpresaProc_Prov_W = Nothing
_ObraProc_Prov_W = Nothing
' Each of the 31 slots declared in this file is cleared exactly once above.
_QtdeAvosUmTerco_Prov_W = Nothing
' The query is flushed together with the cache. If only the fields were cleared, the old
' aggregates would stay on the query and a later read would add a second copy. If only the
' query were flushed, the cached properties would keep returning parameters the query no
' longer holds and would never add them again.
Me._entity.Query.FlushAggregateParameters()

End Sub

End Class
    #End Region	

End Class
