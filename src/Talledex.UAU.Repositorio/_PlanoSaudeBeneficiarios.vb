' Maps the PlanoSaudeBeneficiarios table onto an entity derived from SqlClientEntity, keyed by
' CodPlano_psb and Cod_psb together. Typed properties and their s_ string forms read and write the
' current row through one shared MyFields instance, while Where, Aggregate and Joins add
' conditions to the entity's Query, cached per column until reset. Loading runs through
' LoadFromSql, either unfiltered or by the two key columns. The INSERT, UPDATE and DELETE commands
' are built from the Parameters definitions, whose names minus "@" serve as column names.
' Info-based Insert, Alter and AddNew first run ValidaDadosNotNull, which throws one exception
' naming every missing required value.
Option Strict Off
Option Explicit On

Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
''' Base entity for the PlanoSaudeBeneficiarios table. The row key is the pair CodPlano_psb and
''' Cod_psb.
''' </summary>
Public MustInherit Class _PlanoSaudeBeneficiarios
       Inherits SqlClientEntity

#Region "Where Clause"
       ''' <summary>
       ''' Filter builder for this table. Reading a property adds an equality condition on its
       ''' column to the entity's query the first time. Later reads return that same condition,
       ''' until WhereClauseReset.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisible(False)> _
       Public Class WhereClause

           ''' <summary>
           ''' Keeps the entity so that every condition made through this clause, whether cached or
           ''' taken straight from TearOff, goes into that entity's Query and is registered under
           ''' its QuerySource. Creating the clause adds nothing to the query by itself; only
           ''' property reads do.
           ''' </summary>
           Public Sub New(ByVal entity As BusinessEntity)
               Me._entity = entity
           End Sub

#Region "TearOff's"
           ''' <summary>
           ''' Every property read here creates a new condition and adds it to the query. Reading
           ''' the same property twice puts two conditions on that column, for example to combine
           ''' two operands on one date.
           ''' </summary>
           <System.Runtime.InteropServices.ComVisible(False)> _
           Public class TearOffWhereParameter

               ''' <summary>
               ''' Stores the owning WhereClause and nothing else. As a nested class it may read the
               ''' clause's private _entity field, which is how every property below reaches the
               ''' entity's Query without holding a reference of its own.
               ''' </summary>
               Public Sub New(ByVal clause As WhereClause)
                   Me._clause = clause
               End Sub


               ''' <summary>
               ''' Gives a new condition on the first key column. Nothing is cached at this level,
               ''' so two reads add two separate conditions, while reading Where.CodPlano_psb
               ''' instead adds at most one until WhereClauseReset.
               ''' </summary>
               Public ReadOnly Property CodPlano_psb() As WhereParameter
                   Get
                       ' The condition is built from the column name constant, a Parameter
                       ' produced by Parameters.CodPlano_psb and the Equal operand. A caller who
                       ' wants another comparison changes the returned object, because this
                       ' property takes no operand argument.
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPlano_psb, Parameters.CodPlano_psb, WhereParameter.Operand.Equal)
                       ' The condition is registered under QuerySource, the table name set in the
                       ' constructor.
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property CodFunc_psb() As WhereParameter
                   Get
                       ' Same steps as CodPlano_psb, but CodFunc_psb is a column that AddNew may
                       ' set to null. In SQL an equality test is never true for a null value, so
                       ' null rows fall outside this condition whatever value it is given.
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.CodFunc_psb, Parameters.CodFunc_psb, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property CodDep_psb() As WhereParameter
                   Get
                       ' Identical pattern: a new Equal condition on CodDep_psb with its Int
                       ' parameter definition, registered under QuerySource and handed back to the
                       ' caller for its value.
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.CodDep_psb, Parameters.CodDep_psb, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property Matricula_psb() As WhereParameter
                   Get
                       ' Matricula_psb is the text column of the table; the condition carries the
                       ' VarChar definition of declared length 20 from Parameters.Matricula_psb.
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.Matricula_psb, Parameters.Matricula_psb, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property DataInicio_psb() As WhereParameter
                   Get
                       ' DataInicio_psb is one of the three values ValidaDadosNotNull requires, so
                       ' rows written through the info-based Insert, Alter or AddNew carry a real
                       ' start date for this condition to compare against.
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_psb, Parameters.DataInicio_psb, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property DataTermino_psb() As WhereParameter
                   Get
                       ' DataTermino_psb may be null, as the null checks in AddNew and GetInfoData
                       ' show; as with CodFunc_psb, an equality test never matches a null end
                       ' date.
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.DataTermino_psb, Parameters.DataTermino_psb, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property Perc_psb() As WhereParameter
                   Get
                       ' Perc_psb is a Double column, so Equal matches only when the stored and
                       ' given values are the very same double; two tear-off reads with range
                       ' operands avoid depending on exact equality.
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.Perc_psb, Parameters.Perc_psb, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property Cod_psb() As WhereParameter
                   Get
                       ' Cod_psb is the second half of the key. A condition on it alone can match
                       ' many rows, one for each CodPlano_psb value that shares the same Cod_psb.
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_psb, Parameters.Cod_psb, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property DataAlt_psb() As WhereParameter
                   Get
                       ' DataAlt_psb, like DataInicio_psb, is a required date in
                       ' ValidaDadosNotNull, so the default DateTime never reaches the table
                       ' through the info-based methods.
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_psb, Parameters.DataAlt_psb, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property UsrAlt_psb() As WhereParameter
                   Get
                       ' UsrAlt_psb carries the VarChar definition of declared length 8, the
                       ' shorter of the two text parameters.
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_psb, Parameters.UsrAlt_psb, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property DtVencCarteira_psb() As WhereParameter
                   Get
                       ' DtVencCarteira_psb is another nullable date, treated by AddNew and
                       ' GetInfoData the same way as DataTermino_psb.
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.DtVencCarteira_psb, Parameters.DtVencCarteira_psb, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property DataAdesao_psb() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAdesao_psb, Parameters.DataAdesao_psb, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property NumCapRh_psb() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRh_psb, Parameters.NumCapRh_psb, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property Anexos_psb() As WhereParameter
                   Get
                       ' Anexos_psb carries the TinyInt definition, so a value given to this
                       ' condition has to fit the TinyInt range of 0 to 255.
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_psb, Parameters.Anexos_psb, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property MudarFaixa_psb() As WhereParameter
                   Get
                       ' MudarFaixa_psb is an Int column that AddNew and GetInfoData copy without
                       ' a null check.
                       Dim where As WhereParameter = New WhereParameter(ColumnNames.MudarFaixa_psb, Parameters.MudarFaixa_psb, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property


               ''' <summary>
               ''' The clause that built this tear-off; each property reads _clause._entity to reach
               ''' the query and its QuerySource.
               ''' </summary>
               Private _clause as WhereClause
           End Class
#End Region	

           ''' <summary>
           ''' Created once per WhereClause and kept, so every tear-off condition goes to the same
           ''' entity query.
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
           ''' Kept across WhereClauseReset. The tear-off holds no conditions of its own, so it
           ''' stays usable after the cached fields and the query list are cleared.
           ''' </summary>
           Private _tearOff As TearOffWhereParameter

           ''' <summary>
           ''' Clears the cached conditions and the query's parameter list together. If only the
           ''' query list were flushed, the cached properties would keep returning conditions that
           ''' are no longer in the query, and later filters on those columns would not reach it.
           ''' </summary>
           Public Sub WhereClauseReset()

           ' One assignment per cached field, fifteen in all, matching the fifteen cached
           ' properties below. A column added to the table needs its field cleared here too, or
           ' its old condition would still be returned after a reset.
           _CodPlano_psb_W = nothing
           _CodFunc_psb_W = nothing
           _CodDep_psb_W = nothing
           _Matricula_psb_W = nothing
           _DataInicio_psb_W = nothing
           _DataTermino_psb_W = nothing
           _Perc_psb_W = nothing
           _Cod_psb_W = nothing
           _DataAlt_psb_W = nothing
           _UsrAlt_psb_W = nothing
           _DtVencCarteira_psb_W = nothing
           _DataAdesao_psb_W = nothing
           _NumCapRh_psb_W = nothing
           _Anexos_psb_W = nothing
           _MudarFaixa_psb_W = nothing
               ' The flush is the last step, after all fifteen fields are Nothing again; from here
               ' on, the next read of any cached property goes through TearOff and adds a fresh
               ' condition to the emptied list.
               Me._entity.Query.FlushWhereParameters()

           End Sub
       
           ''' <summary>
           ''' The first read adds the condition through TearOff; later reads return the cached one
           ''' without adding another.
           ''' </summary>
           Public ReadOnly Property CodPlano_psb() As WhereParameter 
               Get
                   ' Nothing is the only mark of "no condition yet". The field is filled once here
                   ' and emptied again only by WhereClauseReset.
                   If _CodPlano_psb_W Is Nothing Then
                       _CodPlano_psb_W = TearOff.CodPlano_psb
                   End If
                   Return _CodPlano_psb_W
               End Get
           End Property

           ''' <summary>
           ''' All fifteen cached properties repeat this shape with their own field and tear-off
           ''' property. A new column needs the property, its field and its line in
           ''' WhereClauseReset, kept in step.
           ''' </summary>
           Public ReadOnly Property CodFunc_psb() As WhereParameter 
               Get
                   If _CodFunc_psb_W Is Nothing Then
                       _CodFunc_psb_W = TearOff.CodFunc_psb
                   End If
                   Return _CodFunc_psb_W
               End Get
           End Property

           Public ReadOnly Property CodDep_psb() As WhereParameter 
               Get
                   If _CodDep_psb_W Is Nothing Then
                       _CodDep_psb_W = TearOff.CodDep_psb
                   End If
                   Return _CodDep_psb_W
               End Get
           End Property

           Public ReadOnly Property Matricula_psb() As WhereParameter 
               Get
                   If _Matricula_psb_W Is Nothing Then
                       _Matricula_psb_W = TearOff.Matricula_psb
                   End If
                   Return _Matricula_psb_W
               End Get
           End Property

           ''' <summary>
           ''' Holds one condition only. To bound DataInicio_psb from both sides, use this for one
           ''' bound and TearOff.DataInicio_psb for the other, because a second read here returns
           ''' the same object.
           ''' </summary>
           Public ReadOnly Property DataInicio_psb() As WhereParameter 
               Get
                   If _DataInicio_psb_W Is Nothing Then
                       _DataInicio_psb_W = TearOff.DataInicio_psb
                   End If
                   Return _DataInicio_psb_W
               End Get
           End Property

           Public ReadOnly Property DataTermino_psb() As WhereParameter 
               Get
                   If _DataTermino_psb_W Is Nothing Then
                       _DataTermino_psb_W = TearOff.DataTermino_psb
                   End If
                   Return _DataTermino_psb_W
               End Get
           End Property

           Public ReadOnly Property Perc_psb() As WhereParameter 
               Get
                   If _Perc_psb_W Is Nothing Then
                       _Perc_psb_W = TearOff.Perc_psb
                   End If
                   Return _Perc_psb_W
               End Get
           End Property

           ''' <summary>
           ''' Together with CodPlano_psb this pins a single row, since those two columns are the
           ''' composite key returned by GetPrimaryKeyFields.
           ''' </summary>
           Public ReadOnly Property Cod_psb() As WhereParameter 
               Get
                   If _Cod_psb_W Is Nothing Then
                       _Cod_psb_W = TearOff.Cod_psb
                   End If
                   Return _Cod_psb_W
               End Get
           End Property

           Public ReadOnly Property DataAlt_psb() As WhereParameter 
               Get
                   If _DataAlt_psb_W Is Nothing Then
                       _DataAlt_psb_W = TearOff.DataAlt_psb
                   End If
                   Return _DataAlt_psb_W
               End Get
           End Property

           Public ReadOnly Property UsrAlt_psb() As WhereParameter 
               Get
                   If _UsrAlt_psb_W Is Nothing Then
                       _UsrAlt_psb_W = TearOff.UsrAlt_psb
                   End If
                   Return _UsrAlt_psb_W
               End Get
           End Property

           Public ReadOnly Property DtVencCarteira_psb() As WhereParameter 
               Get
                   If _DtVencCarteira_psb_W Is Nothing Then
                       _DtVencCarteira_psb_W = TearOff.DtVencCarteira_psb
                   End If
                   Return _DtVencCarteira_psb_W
               End Get
           End Property

           Public ReadOnly Property DataAdesao_psb() As WhereParameter 
               Get
                   If _DataAdesao_psb_W Is Nothing Then
                       _DataAdesao_psb_W = TearOff.DataAdesao_psb
                   End If
                   Return _DataAdesao_psb_W
               End Get
           End Property

           Public ReadOnly Property NumCapRh_psb() As WhereParameter 
               Get
                   If _NumCapRh_psb_W Is Nothing Then
                       _NumCapRh_psb_W = TearOff.NumCapRh_psb
                   End If
                   Return _NumCapRh_psb_W
               End Get
           End Property

           Public ReadOnly Property Anexos_psb() As WhereParameter 
               Get
                   If _Anexos_psb_W Is Nothing Then
                       _Anexos_psb_W = TearOff.Anexos_psb
                   End If
                   Return _Anexos_psb_W
               End Get
           End Property

           Public ReadOnly Property MudarFaixa_psb() As WhereParameter 
               Get
                   If _MudarFaixa_psb_W Is Nothing Then
                       _MudarFaixa_psb_W = TearOff.MudarFaixa_psb
                   End If
                   Return _MudarFaixa_psb_W
               End Get
           End Property

           ''' <summary>
           ''' Cache slots, all starting at Nothing. A slot is filled by the first read of its
           ''' property and emptied only by WhereClauseReset.
           ''' </summary>
           Private _CodPlano_psb_W As WhereParameter = Nothing
           Private _CodFunc_psb_W As WhereParameter = Nothing
           Private _CodDep_psb_W As WhereParameter = Nothing
           Private _Matricula_psb_W As WhereParameter = Nothing
           Private _DataInicio_psb_W As WhereParameter = Nothing
           Private _DataTermino_psb_W As WhereParameter = Nothing
           Private _Perc_psb_W As WhereParameter = Nothing
           Private _Cod_psb_W As WhereParameter = Nothing
           Private _DataAlt_psb_W As WhereParameter = Nothing
           Private _UsrAlt_psb_W As WhereParameter = Nothing
           Private _DtVencCarteira_psb_W As WhereParameter = Nothing
           Private _DataAdesao_psb_W As WhereParameter = Nothing
           Private _NumCapRh_psb_W As WhereParameter = Nothing
           Private _Anexos_psb_W As WhereParameter = Nothing
           Private _MudarFaixa_psb_W As WhereParameter = Nothing

           ''' <summary>
           ''' The entity passed to the constructor: its Query receives every condition, and its
           ''' QuerySource names the table the conditions are registered under.
           ''' </summary>
           Private _entity as BusinessEntity
       End Class	

       ''' <summary>
       ''' One WhereClause per entity, created on first use.
       ''' </summary>
       Public ReadOnly Property Where() As WhereClause
           Get
               ' _whereClause is assigned only here, so every read of Where returns the same
               ' clause and the conditions cached in it stay reachable for the life of the entity.
               If _whereClause Is Nothing Then
                   _whereClause = New WhereClause(Me)	
               End If
       
               Return _whereClause	
           End Get
       End Property
   
       Private _whereClause as WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
       ''' <summary>
       ''' Same caching as WhereClause, but for aggregates. A property adds its AggregateParameter
       ''' once and returns it on later reads, until AggregateClauseReset.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisible(False)> _
       Public Class AggregateClause

           ''' <summary>
           ''' Stores the entity whose Query receives the aggregate parameters; nothing is added
           ''' until a property of this clause or its tear-off is read.
           ''' </summary>
           Public Sub New(ByVal entity As BusinessEntity)
               Me._entity = entity
           End Sub

#Region "AggregateParameter TearOff's"
           ''' <summary>
           ''' Every read adds a new AggregateParameter, so the same column can be aggregated more
           ''' than once.
           ''' </summary>
           <System.Runtime.InteropServices.ComVisible(False)> _
           Public class TearOffAggregateParameter

               ''' <summary>
               ''' Like the where tear-off, it reaches the entity only through the owning clause's
               ''' private _entity field.
               ''' </summary>
               Public Sub New(ByVal clause As AggregateClause)
                   Me._clause = clause
               End Sub
	
               Public ReadOnly Property CodPlano_psb() As AggregateParameter
                   Get
                       ' Unlike the where tear-off, no operand is set and no QuerySource is
                       ' passed: the AggregateParameter holds only the column name and the
                       ' parameter definition, and AddAggregateParameter receives it alone.
                       Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPlano_psb, Parameters.CodPlano_psb)
                       Me._clause._entity.Query.AddAggregateParameter(where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property CodFunc_psb() As AggregateParameter
                   Get
                       ' Every aggregate tear-off property repeats these steps for its own column,
                       ' so aggregating the same column twice takes two reads here, since the
                       ' cached AggregateClause property returns only one parameter.
                       Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodFunc_psb, Parameters.CodFunc_psb)
                       Me._clause._entity.Query.AddAggregateParameter(where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property CodDep_psb() As AggregateParameter
                   Get
                       Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodDep_psb, Parameters.CodDep_psb)
                       Me._clause._entity.Query.AddAggregateParameter(where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property Matricula_psb() As AggregateParameter
                   Get
                       Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Matricula_psb, Parameters.Matricula_psb)
                       Me._clause._entity.Query.AddAggregateParameter(where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property DataInicio_psb() As AggregateParameter
                   Get
                       Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_psb, Parameters.DataInicio_psb)
                       Me._clause._entity.Query.AddAggregateParameter(where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property DataTermino_psb() As AggregateParameter
                   Get
                       Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataTermino_psb, Parameters.DataTermino_psb)
                       Me._clause._entity.Query.AddAggregateParameter(where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property Perc_psb() As AggregateParameter
                   Get
                       Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Perc_psb, Parameters.Perc_psb)
                       Me._clause._entity.Query.AddAggregateParameter(where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property Cod_psb() As AggregateParameter
                   Get
                       Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_psb, Parameters.Cod_psb)
                       Me._clause._entity.Query.AddAggregateParameter(where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property DataAlt_psb() As AggregateParameter
                   Get
                       Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_psb, Parameters.DataAlt_psb)
                       Me._clause._entity.Query.AddAggregateParameter(where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property UsrAlt_psb() As AggregateParameter
                   Get
                       Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_psb, Parameters.UsrAlt_psb)
                       Me._clause._entity.Query.AddAggregateParameter(where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property DtVencCarteira_psb() As AggregateParameter
                   Get
                       Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtVencCarteira_psb, Parameters.DtVencCarteira_psb)
                       Me._clause._entity.Query.AddAggregateParameter(where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property DataAdesao_psb() As AggregateParameter
                   Get
                       Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAdesao_psb, Parameters.DataAdesao_psb)
                       Me._clause._entity.Query.AddAggregateParameter(where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property NumCapRh_psb() As AggregateParameter
                   Get
                       Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRh_psb, Parameters.NumCapRh_psb)
                       Me._clause._entity.Query.AddAggregateParameter(where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property Anexos_psb() As AggregateParameter
                   Get
                       Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_psb, Parameters.Anexos_psb)
                       Me._clause._entity.Query.AddAggregateParameter(where)
                       Return where
                   End Get
               End Property

               Public ReadOnly Property MudarFaixa_psb() As AggregateParameter
                   Get
                       Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MudarFaixa_psb, Parameters.MudarFaixa_psb)
                       Me._clause._entity.Query.AddAggregateParameter(where)
                       Return where
                   End Get
               End Property


               ''' <summary>
               ''' The clause that created this tear-off, used only to reach its entity's Query.
               ''' </summary>
               Private _clause as AggregateClause
           End Class
#End Region	

           Public ReadOnly Property TearOff As TearOffAggregateParameter
               Get
                   ' Created on first read with Me as its clause and kept; AggregateClauseReset
                   ' leaves it in place, since it holds no aggregate state.
                   If _tearOff Is Nothing Then
                       _tearOff = new TearOffAggregateParameter(Me)
                   End If

                   Return _tearOff
               End Get
           End Property

           Private _tearOff As TearOffAggregateParameter = Nothing

           ''' <summary>
           ''' Clears the cache and the query's aggregate list together, for the same reason as
           ''' WhereClauseReset.
           ''' </summary>
           Public Sub AggregateClauseReset()

           ' These fields are the aggregate cache and are separate from WhereClause's fields of
           ' the same names, so resetting aggregates does not touch any cached where condition.
           _CodPlano_psb_W = nothing
           _CodFunc_psb_W = nothing
           _CodDep_psb_W = nothing
           _Matricula_psb_W = nothing
           _DataInicio_psb_W = nothing
           _DataTermino_psb_W = nothing
           _Perc_psb_W = nothing
           _Cod_psb_W = nothing
           _DataAlt_psb_W = nothing
           _UsrAlt_psb_W = nothing
           _DtVencCarteira_psb_W = nothing
           _DataAdesao_psb_W = nothing
           _NumCapRh_psb_W = nothing
           _Anexos_psb_W = nothing
           _MudarFaixa_psb_W = nothing
               ' Only the aggregate list is named in this call; where conditions are flushed
               ' separately by WhereClauseReset.
               Me._entity.Query.FlushAggregateParameters()

           End Sub
   
           Public ReadOnly Property CodPlano_psb() As AggregateParameter
               Get
                   If _CodPlano_psb_W Is Nothing Then
                       _CodPlano_psb_W = TearOff.CodPlano_psb
                   End If
                   Return _CodPlano_psb_W
               End Get
           End Property

           ''' <summary>
           ''' Each cached aggregate property pairs with one field below and one line in
           ''' AggregateClauseReset; keep the three in step when columns change.
           ''' </summary>
           Public ReadOnly Property CodFunc_psb() As AggregateParameter
               Get
                   If _CodFunc_psb_W Is Nothing Then
                       _CodFunc_psb_W = TearOff.CodFunc_psb
                   End If
                   Return _CodFunc_psb_W
               End Get
           End Property

           Public ReadOnly Property CodDep_psb() As AggregateParameter
               Get
                   If _CodDep_psb_W Is Nothing Then
                       _CodDep_psb_W = TearOff.CodDep_psb
                   End If
                   Return _CodDep_psb_W
               End Get
           End Property

           Public ReadOnly Property Matricula_psb() As AggregateParameter
               Get
                   If _Matricula_psb_W Is Nothing Then
                       _Matricula_psb_W = TearOff.Matricula_psb
                   End If
                   Return _Matricula_psb_W
               End Get
           End Property

           Public ReadOnly Property DataInicio_psb() As AggregateParameter
               Get
                   If _DataInicio_psb_W Is Nothing Then
                       _DataInicio_psb_W = TearOff.DataInicio_psb
                   End If
                   Return _DataInicio_psb_W
               End Get
           End Property

           Public ReadOnly Property DataTermino_psb() As AggregateParameter
               Get
                   If _DataTermino_psb_W Is Nothing Then
                       _DataTermino_psb_W = TearOff.DataTermino_psb
                   End If
                   Return _DataTermino_psb_W
               End Get
           End Property

           Public ReadOnly Property Perc_psb() As AggregateParameter
               Get
                   If _Perc_psb_W Is Nothing Then
                       _Perc_psb_W = TearOff.Perc_psb
                   End If
                   Return _Perc_psb_W
               End Get
           End Property

           Public ReadOnly Property Cod_psb() As AggregateParameter
               Get
                   If _Cod_psb_W Is Nothing Then
                       _Cod_psb_W = TearOff.Cod_psb
                   End If
                   Return _Cod_psb_W
               End Get
           End Property

           Public ReadOnly Property DataAlt_psb() As AggregateParameter
               Get
                   If _DataAlt_psb_W Is Nothing Then
                       _DataAlt_psb_W = TearOff.DataAlt_psb
                   End If
                   Return _DataAlt_psb_W
               End Get
           End Property

           Public ReadOnly Property UsrAlt_psb() As AggregateParameter
               Get
                   If _UsrAlt_psb_W Is Nothing Then
                       _UsrAlt_psb_W = TearOff.UsrAlt_psb
                   End If
                   Return _UsrAlt_psb_W
               End Get
           End Property

           Public ReadOnly Property DtVencCarteira_psb() As AggregateParameter
               Get
                   If _DtVencCarteira_psb_W Is Nothing Then
                       _DtVencCarteira_psb_W = TearOff.DtVencCarteira_psb
                   End If
                   Return _DtVencCarteira_psb_W
               End Get
           End Property

           Public ReadOnly Property DataAdesao_psb() As AggregateParameter
               Get
                   If _DataAdesao_psb_W Is Nothing Then
                       _DataAdesao_psb_W = TearOff.DataAdesao_psb
                   End If
                   Return _DataAdesao_psb_W
               End Get
           End Property

           Public ReadOnly Property NumCapRh_psb() As AggregateParameter
               Get
                   If _NumCapRh_psb_W Is Nothing Then
                       _NumCapRh_psb_W = TearOff.NumCapRh_psb
                   End If
                   Return _NumCapRh_psb_W
               End Get
           End Property

           Public ReadOnly Property Anexos_psb() As AggregateParameter
               Get
                   If _Anexos_psb_W Is Nothing Then
                       _Anexos_psb_W = TearOff.Anexos_psb
                   End If
                   Return _Anexos_psb_W
               End Get
           End Property

           Public ReadOnly Property MudarFaixa_psb() As AggregateParameter
               Get
                   If _MudarFaixa_psb_W Is Nothing Then
                       _MudarFaixa_psb_W = TearOff.MudarFaixa_psb
                   End If
                   Return _MudarFaixa_psb_W
               End Get
           End Property

           ''' <summary>
           ''' Aggregate cache slots, Nothing until the first read of the matching property and
           ''' again after AggregateClauseReset.
           ''' </summary>
           Private _CodPlano_psb_W As AggregateParameter = Nothing
           Private _CodFunc_psb_W As AggregateParameter = Nothing
           Private _CodDep_psb_W As AggregateParameter = Nothing
           Private _Matricula_psb_W As AggregateParameter = Nothing
           Private _DataInicio_psb_W As AggregateParameter = Nothing
           Private _DataTermino_psb_W As AggregateParameter = Nothing
           Private _Perc_psb_W As AggregateParameter = Nothing
           Private _Cod_psb_W As AggregateParameter = Nothing
           Private _DataAlt_psb_W As AggregateParameter = Nothing
           Private _UsrAlt_psb_W As AggregateParameter = Nothing
           Private _DtVencCarteira_psb_W As AggregateParameter = Nothing
           Private _DataAdesao_psb_W As AggregateParameter = Nothing
           Private _NumCapRh_psb_W As AggregateParameter = Nothing
           Private _Anexos_psb_W As AggregateParameter = Nothing
           Private _MudarFaixa_psb_W As AggregateParameter = Nothing

           ''' <summary>
           ''' The entity from the constructor, reached by the tear-off to add parameters to its
           ''' Query.
           ''' </summary>
           Private _entity As BusinessEntity
       End Class

       ''' <summary>
       ''' One AggregateClause per entity, created on first use.
       ''' </summary>
       Public ReadOnly Property Aggregate() As AggregateClause
           Get
               ' _aggregateClause is assigned only here, so the aggregate cache lives as long as
               ' the entity.
               If(_aggregateClause Is Nothing) Then
                   _aggregateClause = new AggregateClause(Me)	
               End If
       
               Return _aggregateClause	
           End Get
       End Property
   
       Private _aggregateClause as AggregateClause = nothing
#End Region	

#Region "Join In Query"
       ''' <summary>
       ''' Wraps one JoinParameter. Its properties give the equality join condition on a column of
       ''' this table, creating it on first read.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisible(False)> _
       Public Class JoinClause

           ''' <summary>
           ''' Wraps the stored JoinParameter. Conditions, result columns and the tear-off all act
           ''' on that object; the clause itself adds only its cache of condition references.
           ''' </summary>
           Public Sub New(ByVal JParameter As JoinParameter)
               Me._joinparameter = JParameter
           End Sub

#Region "JoinQuery TearOff's"
           ''' <summary>
           ''' Unlike the where and aggregate tear-offs, this one first looks up JoinConditions by
           ''' column name and returns any condition already there. Each column has at most one
           ''' condition per join.
           ''' </summary>
           <System.Runtime.InteropServices.ComVisible(False)> _
           Public class TearOffJoinParameter

               ''' <summary>
               ''' Receives the JoinParameter directly rather than the JoinClause, so every property
               ''' works on JoinConditions without passing through the wrapper or its cache.
               ''' </summary>
               Public Sub New(ByVal clause As JoinParameter)
                   Me._clause = clause
               End Sub
	
               Public ReadOnly Property CodPlano_psb() As JoinCondition
                   Get
                       Dim where As JoinCondition
                       ' The key is the bare column name, for example "CodPlano_psb".
                       ' JoinClause.AddJoinCondition looks up the same bare form when
                       ' FromJoinClause is Nothing, so both paths use one entry for a column of
                       ' that name.
                       If _clause.JoinConditions.ContainsKey(ColumnNames.CodPlano_psb) Then
                           where = _clause.JoinConditions(ColumnNames.CodPlano_psb)
                       Else
                           ' A new condition starts with Equal and is tagged with the table name
                           ' "PlanoSaudeBeneficiarios".
                           where = New JoinCondition(ColumnNames.CodPlano_psb, Parameters.CodPlano_psb, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeBeneficiarios")
                           ' Where and where are the same variable, since VB names are not
                           ' case-sensitive; the new condition is registered in the join before it
                           ' is returned.
                           _clause.AddJoinCondition(Where)
                       End If
                       Return where
                   End Get
               End Property

               Public ReadOnly Property CodFunc_psb() As JoinCondition
                   Get
                       Dim where As JoinCondition
                       ' Every join tear-off property repeats this find-or-create step for its own
                       ' column; the Equal operand and the table tag apply only when the condition
                       ' is created here.
                       If _clause.JoinConditions.ContainsKey(ColumnNames.CodFunc_psb) Then
                           where = _clause.JoinConditions(ColumnNames.CodFunc_psb)
                       Else
                           where = New JoinCondition(ColumnNames.CodFunc_psb, Parameters.CodFunc_psb, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeBeneficiarios")
                           _clause.AddJoinCondition(Where)
                       End If
                       Return where
                   End Get
               End Property

               Public ReadOnly Property CodDep_psb() As JoinCondition
                   Get
                       Dim where As JoinCondition
                       If _clause.JoinConditions.ContainsKey(ColumnNames.CodDep_psb) Then
                           where = _clause.JoinConditions(ColumnNames.CodDep_psb)
                       Else
                           where = New JoinCondition(ColumnNames.CodDep_psb, Parameters.CodDep_psb, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeBeneficiarios")
                           _clause.AddJoinCondition(Where)
                       End If
                       Return where
                   End Get
               End Property

               Public ReadOnly Property Matricula_psb() As JoinCondition
                   Get
                       Dim where As JoinCondition
                       If _clause.JoinConditions.ContainsKey(ColumnNames.Matricula_psb) Then
                           where = _clause.JoinConditions(ColumnNames.Matricula_psb)
                       Else
                           where = New JoinCondition(ColumnNames.Matricula_psb, Parameters.Matricula_psb, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeBeneficiarios")
                           _clause.AddJoinCondition(Where)
                       End If
                       Return where
                   End Get
               End Property

               Public ReadOnly Property DataInicio_psb() As JoinCondition
                   Get
                       Dim where As JoinCondition
                       If _clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_psb) Then
                           where = _clause.JoinConditions(ColumnNames.DataInicio_psb)
                       Else
                           where = New JoinCondition(ColumnNames.DataInicio_psb, Parameters.DataInicio_psb, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeBeneficiarios")
                           _clause.AddJoinCondition(Where)
                       End If
                       Return where
                   End Get
               End Property

               Public ReadOnly Property DataTermino_psb() As JoinCondition
                   Get
                       Dim where As JoinCondition
                       If _clause.JoinConditions.ContainsKey(ColumnNames.DataTermino_psb) Then
                           where = _clause.JoinConditions(ColumnNames.DataTermino_psb)
                       Else
                           where = New JoinCondition(ColumnNames.DataTermino_psb, Parameters.DataTermino_psb, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeBeneficiarios")
                           _clause.AddJoinCondition(Where)
                       End If
                       Return where
                   End Get
               End Property

               Public ReadOnly Property Perc_psb() As JoinCondition
                   Get
                       Dim where As JoinCondition
                       If _clause.JoinConditions.ContainsKey(ColumnNames.Perc_psb) Then
                           where = _clause.JoinConditions(ColumnNames.Perc_psb)
                       Else
                           where = New JoinCondition(ColumnNames.Perc_psb, Parameters.Perc_psb, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeBeneficiarios")
                           _clause.AddJoinCondition(Where)
                       End If
                       Return where
                   End Get
               End Property

               Public ReadOnly Property Cod_psb() As JoinCondition
                   Get
                       Dim where As JoinCondition
                       If _clause.JoinConditions.ContainsKey(ColumnNames.Cod_psb) Then
                           where = _clause.JoinConditions(ColumnNames.Cod_psb)
                       Else
                           where = New JoinCondition(ColumnNames.Cod_psb, Parameters.Cod_psb, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeBeneficiarios")
                           _clause.AddJoinCondition(Where)
                       End If
                       Return where
                   End Get
               End Property

               Public ReadOnly Property DataAlt_psb() As JoinCondition
                   Get
                       Dim where As JoinCondition
                       If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_psb) Then
                           where = _clause.JoinConditions(ColumnNames.DataAlt_psb)
                       Else
                           where = New JoinCondition(ColumnNames.DataAlt_psb, Parameters.DataAlt_psb, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeBeneficiarios")
                           _clause.AddJoinCondition(Where)
                       End If
                       Return where
                   End Get
               End Property

               Public ReadOnly Property UsrAlt_psb() As JoinCondition
                   Get
                       Dim where As JoinCondition
                       If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_psb) Then
                           where = _clause.JoinConditions(ColumnNames.UsrAlt_psb)
                       Else
                           where = New JoinCondition(ColumnNames.UsrAlt_psb, Parameters.UsrAlt_psb, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeBeneficiarios")
                           _clause.AddJoinCondition(Where)
                       End If
                       Return where
                   End Get
               End Property

               Public ReadOnly Property DtVencCarteira_psb() As JoinCondition
                   Get
                       Dim where As JoinCondition
                       If _clause.JoinConditions.ContainsKey(ColumnNames.DtVencCarteira_psb) Then
                           where = _clause.JoinConditions(ColumnNames.DtVencCarteira_psb)
                       Else
                           where = New JoinCondition(ColumnNames.DtVencCarteira_psb, Parameters.DtVencCarteira_psb, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeBeneficiarios")
                           _clause.AddJoinCondition(Where)
                       End If
                       Return where
                   End Get
               End Property

               Public ReadOnly Property DataAdesao_psb() As JoinCondition
                   Get
                       Dim where As JoinCondition
                       If _clause.JoinConditions.ContainsKey(ColumnNames.DataAdesao_psb) Then
                           where = _clause.JoinConditions(ColumnNames.DataAdesao_psb)
                       Else
                           where = New JoinCondition(ColumnNames.DataAdesao_psb, Parameters.DataAdesao_psb, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeBeneficiarios")
                           _clause.AddJoinCondition(Where)
                       End If
                       Return where
                   End Get
               End Property

               Public ReadOnly Property NumCapRh_psb() As JoinCondition
                   Get
                       Dim where As JoinCondition
                       If _clause.JoinConditions.ContainsKey(ColumnNames.NumCapRh_psb) Then
                           where = _clause.JoinConditions(ColumnNames.NumCapRh_psb)
                       Else
                           where = New JoinCondition(ColumnNames.NumCapRh_psb, Parameters.NumCapRh_psb, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeBeneficiarios")
                           _clause.AddJoinCondition(Where)
                       End If
                       Return where
                   End Get
               End Property

               Public ReadOnly Property Anexos_psb() As JoinCondition
                   Get
                       Dim where As JoinCondition
                       If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_psb) Then
                           where = _clause.JoinConditions(ColumnNames.Anexos_psb)
                       Else
                           where = New JoinCondition(ColumnNames.Anexos_psb, Parameters.Anexos_psb, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeBeneficiarios")
                           _clause.AddJoinCondition(Where)
                       End If
                       Return where
                   End Get
               End Property

               Public ReadOnly Property MudarFaixa_psb() As JoinCondition
                   Get
                       Dim where As JoinCondition
                       If _clause.JoinConditions.ContainsKey(ColumnNames.MudarFaixa_psb) Then
                           where = _clause.JoinConditions(ColumnNames.MudarFaixa_psb)
                       Else
                           where = New JoinCondition(ColumnNames.MudarFaixa_psb, Parameters.MudarFaixa_psb, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeBeneficiarios")
                           _clause.AddJoinCondition(Where)
                       End If
                       Return where
                   End Get
               End Property


               Private _clause as JoinParameter
           End Class
#End Region	
	
           ''' <summary>
           ''' Adds a column of the joined table to the result set; the name is passed on to
           ''' AddResultColumnFromJoinedTable unchanged.
           ''' </summary>
           Public Sub AddResultColumn(byval ColumnName As String)
               Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
           End Sub

           ''' <summary>
           ''' Removes the result columns kept by the wrapped join; join conditions are not touched
           ''' by this call.
           ''' </summary>
           Public Sub ClearResultColumn()
               Me._joinparameter.ClearResultColumnFromJoinedTable()
           End Sub

           ''' <summary>
           ''' Protected, so only derived classes can call it. Stored conditions and all fifteen
           ''' cached references are cleared together; clearing only JoinConditions would leave the
           ''' cached properties returning conditions no longer in the join, and nothing would add
           ''' them back.
           ''' </summary>
           Protected Sub ClearJoinConditions()
               Me._joinparameter.JoinConditions.Clear()
               Me._CodPlano_psb_J = Nothing
               Me._CodFunc_psb_J = Nothing
               Me._CodDep_psb_J = Nothing
               Me._Matricula_psb_J = Nothing
               Me._DataInicio_psb_J = Nothing
               Me._DataTermino_psb_J = Nothing
               Me._Perc_psb_J = Nothing
               Me._Cod_psb_J = Nothing
               Me._DataAlt_psb_J = Nothing
               Me._UsrAlt_psb_J = Nothing
               Me._DtVencCarteira_psb_J = Nothing
               Me._DataAdesao_psb_J = Nothing
               Me._NumCapRh_psb_J = Nothing
               Me._Anexos_psb_J = Nothing
               Me._MudarFaixa_psb_J = Nothing
           End Sub

           ''' <summary>
           ''' Links a column of another join to this join, or a column of the main query when
           ''' FromJoinClause is Nothing. If a condition already exists under the same column name,
           ''' it is returned unchanged.
           ''' </summary>
           Public Function AddJoinCondition( _
               ByVal FromJoinClause As JoinClause, _
               ByVal ColumnParameter As Parameter, _
               Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal _
            ) As JoinCondition
               
               Dim ColumnName As String
               ' Nothing marks a column of the main query, so the key is the parameter name with
               ' every "@" removed; "@Cod_psb" gives "Cod_psb".
               If FromJoinClause Is Nothing Then
                   ColumnName = ColumnParameter.Name.Replace("@", "")
               Else
                   ' For example, alias "B" with parameter "@Cod_psb" gives the key
                   ' "[B].[Cod_psb]". Without a FromJoinClause, the key is just "Cod_psb".
                   ColumnName = ("[" + FromJoinClause._joinparameter.JoinedAlias + "].[") & ColumnParameter.Name.Replace("@", "") & "]"
               End If    

               Dim join As JoinCondition
               ' Operand is used only when a new condition is created. An existing condition under
               ' the same key keeps whatever operand it already has, whatever is passed here.
               If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                   join = Me._joinparameter.JoinConditions(ColumnName)
               Else
                   ' The last argument is Nothing, where the tear-off conditions pass the table
                   ' name, and the key may carry an alias prefix that tear-off keys never have.
                   join = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                   _joinparameter.AddJoinCondition(join)
               End If
				
               Return join	
           End Function
           
           Public ReadOnly Property TearOff As TearOffJoinParameter
               Get
                   ' Built from _joinparameter, not from Me, so the tear-off never sees this
                   ' wrapper or its cached references.
                   If _tearOff Is Nothing Then
                       _tearOff = new TearOffJoinParameter(_joinparameter)
                   End If
                   Return _tearOff
               End Get
           End Property

           Private _tearOff As TearOffJoinParameter = Nothing

           ''' <summary>
           ''' Returns the condition the tear-off finds or creates and keeps it, so later reads on
           ''' this wrapper skip the key lookup; ClearJoinConditions empties the slot again.
           ''' </summary>
           Public ReadOnly Property CodPlano_psb() As JoinCondition
               Get
                   If _CodPlano_psb_J Is Nothing Then
                       _CodPlano_psb_J = TearOff.CodPlano_psb
                   End If
                   Return _CodPlano_psb_J
               End Get
           End Property

           Public ReadOnly Property CodFunc_psb() As JoinCondition
               Get
                   If _CodFunc_psb_J Is Nothing Then
                       _CodFunc_psb_J = TearOff.CodFunc_psb
                   End If
                   Return _CodFunc_psb_J
               End Get
           End Property

           Public ReadOnly Property CodDep_psb() As JoinCondition
               Get
                   If _CodDep_psb_J Is Nothing Then
                       _CodDep_psb_J = TearOff.CodDep_psb
                   End If
                   Return _CodDep_psb_J
               End Get
           End Property

           Public ReadOnly Property Matricula_psb() As JoinCondition
               Get
                   If _Matricula_psb_J Is Nothing Then
                       _Matricula_psb_J = TearOff.Matricula_psb
                   End If
                   Return _Matricula_psb_J
               End Get
           End Property

           Public ReadOnly Property DataInicio_psb() As JoinCondition
               Get
                   If _DataInicio_psb_J Is Nothing Then
                       _DataInicio_psb_J = TearOff.DataInicio_psb
                   End If
                   Return _DataInicio_psb_J
               End Get
           End Property

           Public ReadOnly Property DataTermino_psb() As JoinCondition
               Get
                   If _DataTermino_psb_J Is Nothing Then
                       _DataTermino_psb_J = TearOff.DataTermino_psb
                   End If
                   Return _DataTermino_psb_J
               End Get
           End Property

           Public ReadOnly Property Perc_psb() As JoinCondition
               Get
                   If _Perc_psb_J Is Nothing Then
                       _Perc_psb_J = TearOff.Perc_psb
                   End If
                   Return _Perc_psb_J
               End Get
           End Property

           Public ReadOnly Property Cod_psb() As JoinCondition
               Get
                   If _Cod_psb_J Is Nothing Then
                       _Cod_psb_J = TearOff.Cod_psb
                   End If
                   Return _Cod_psb_J
               End Get
           End Property

           Public ReadOnly Property DataAlt_psb() As JoinCondition
               Get
                   If _DataAlt_psb_J Is Nothing Then
                       _DataAlt_psb_J = TearOff.DataAlt_psb
                   End If
                   Return _DataAlt_psb_J
               End Get
           End Property

           Public ReadOnly Property UsrAlt_psb() As JoinCondition
               Get
                   If _UsrAlt_psb_J Is Nothing Then
                       _UsrAlt_psb_J = TearOff.UsrAlt_psb
                   End If
                   Return _UsrAlt_psb_J
               End Get
           End Property

           Public ReadOnly Property DtVencCarteira_psb() As JoinCondition
               Get
                   If _DtVencCarteira_psb_J Is Nothing Then
                       _DtVencCarteira_psb_J = TearOff.DtVencCarteira_psb
                   End If
                   Return _DtVencCarteira_psb_J
               End Get
           End Property

           Public ReadOnly Property DataAdesao_psb() As JoinCondition
               Get
                   If _DataAdesao_psb_J Is Nothing Then
                       _DataAdesao_psb_J = TearOff.DataAdesao_psb
                   End If
                   Return _DataAdesao_psb_J
               End Get
           End Property

           Public ReadOnly Property NumCapRh_psb() As JoinCondition
               Get
                   If _NumCapRh_psb_J Is Nothing Then
                       _NumCapRh_psb_J = TearOff.NumCapRh_psb
                   End If
                   Return _NumCapRh_psb_J
               End Get
           End Property

           Public ReadOnly Property Anexos_psb() As JoinCondition
               Get
                   If _Anexos_psb_J Is Nothing Then
                       _Anexos_psb_J = TearOff.Anexos_psb
                   End If
                   Return _Anexos_psb_J
               End Get
           End Property

           Public ReadOnly Property MudarFaixa_psb() As JoinCondition
               Get
                   If _MudarFaixa_psb_J Is Nothing Then
                       _MudarFaixa_psb_J = TearOff.MudarFaixa_psb
                   End If
                   Return _MudarFaixa_psb_J
               End Get
           End Property

           ''' <summary>
           ''' Join cache slots, Nothing until read and reset only by ClearJoinConditions.
           ''' </summary>
           Private _CodPlano_psb_J As JoinCondition = Nothing
           Private _CodFunc_psb_J As JoinCondition = Nothing
           Private _CodDep_psb_J As JoinCondition = Nothing
           Private _Matricula_psb_J As JoinCondition = Nothing
           Private _DataInicio_psb_J As JoinCondition = Nothing
           Private _DataTermino_psb_J As JoinCondition = Nothing
           Private _Perc_psb_J As JoinCondition = Nothing
           Private _Cod_psb_J As JoinCondition = Nothing
           Private _DataAlt_psb_J As JoinCondition = Nothing
           Private _UsrAlt_psb_J As JoinCondition = Nothing
           Private _DtVencCarteira_psb_J As JoinCondition = Nothing
           Private _DataAdesao_psb_J As JoinCondition = Nothing
           Private _NumCapRh_psb_J As JoinCondition = Nothing
           Private _Anexos_psb_J As JoinCondition = Nothing
           Private _MudarFaixa_psb_J As JoinCondition = Nothing

           ''' <summary>
           ''' The wrapped join; every condition and result column added through this clause goes
           ''' into it.
           ''' </summary>
           Private _joinparameter As JoinParameter

       End Class

       ''' <summary>
       ''' Adds to ListJoinsParameter only a typed indexer, which looks up a join by alias and hands
       ''' back a JoinClause around it instead of the bare JoinParameter.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisible(False)> _
       Public Class JoinsProxy
           Inherits ListJoinsParameter

           Default Public ReadOnly Property Item(byVal JoinedAlias as string) as JoinClause
               Get
                   If Me.Contains(JoinedAlias) Then
                       ' Each read builds a new JoinClause around the stored JoinParameter, so
                       ' the cached conditions of one wrapper do not carry over to the next. The
                       ' tear-off lookup by column name still returns the existing condition. An
                       ' unknown alias gives Nothing.
                       Return new JoinClause(MyBase.Item(JoinedAlias))
                   Else
                       Return nothing
                   End If
               End Get
           End Property
       End Class


       ''' <summary>
       ''' The proxy is created and handed to Query.SetJoins only once, so joins added to it later
       ''' reach the same query.
       ''' </summary>
       Public ReadOnly Property Joins() as JoinsProxy
           Get
               ' The proxy is created and registered in the same step, so an entity whose Joins is
               ' never read never calls SetJoins.
               If _joins Is Nothing Then
                   _joins = new JoinsProxy()
                   Me.Query.SetJoins(_joins)
               End If
       
               Return _joins	
           End Get
       End Property
   
       Private _joins as JoinsProxy = nothing
#End Region	
	
#Region "class Parameters"
       ''' <summary>
       ''' One parameter definition per column, each named "@" plus the column name. The INSERT
       ''' column list is derived from these names, so they must match the table's columns.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisible(False)> _
       Public Class Parameters
           
           ''' <summary>
           ''' Shared, so usable without an entity, and evaluated on every read: each access calls
           ''' CriaADODBAParameter again with the name, type and size.
           ''' </summary>
           Public Shared ReadOnly Property CodPlano_psb() As Parameter 
               Get 
                   ' Fixed-width types here pass 0 as the size; only the two VarChar columns pass
                   ' a length, 20 for Matricula_psb and 8 for UsrAlt_psb.
                   Return UAUADODBUtil.CriaADODBAParameter("@CodPlano_psb",System.Data.SqlDbType.Int, 0)
               End Get
           End Property

           Public Shared ReadOnly Property CodFunc_psb() As Parameter 
               Get 
                   Return UAUADODBUtil.CriaADODBAParameter("@CodFunc_psb",System.Data.SqlDbType.Int, 0)
               End Get
           End Property

           Public Shared ReadOnly Property CodDep_psb() As Parameter 
               Get 
                   Return UAUADODBUtil.CriaADODBAParameter("@CodDep_psb",System.Data.SqlDbType.Int, 0)
               End Get
           End Property

           Public Shared ReadOnly Property Matricula_psb() As Parameter 
               Get 
                   ' Declared length 20, the larger of the two VarChar definitions in this class.
                   Return UAUADODBUtil.CriaADODBAParameter("@Matricula_psb",System.Data.SqlDbType.VarChar, 20)
               End Get
           End Property

           Public Shared ReadOnly Property DataInicio_psb() As Parameter 
               Get 
                   Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_psb",System.Data.SqlDbType.DateTime, 0)
               End Get
           End Property

           Public Shared ReadOnly Property DataTermino_psb() As Parameter 
               Get 
                   Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_psb",System.Data.SqlDbType.DateTime, 0)
               End Get
           End Property

           Public Shared ReadOnly Property Perc_psb() As Parameter 
               Get 
                   ' The only parameter defined with an ADO DataTypeEnum and two numeric
                   ' arguments, instead of a SqlDbType and one size.
                   Return UAUADODBUtil.CriaADODBAParameter("@Perc_psb",DataTypeEnum.adDouble, 6, 3)
               End Get
           End Property

           Public Shared ReadOnly Property Cod_psb() As Parameter 
               Get 
                   Return UAUADODBUtil.CriaADODBAParameter("@Cod_psb",System.Data.SqlDbType.Int, 0)
               End Get
           End Property

           Public Shared ReadOnly Property DataAlt_psb() As Parameter 
               Get 
                   Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_psb",System.Data.SqlDbType.DateTime, 0)
               End Get
           End Property

           Public Shared ReadOnly Property UsrAlt_psb() As Parameter 
               Get 
                   ' Declared length 8. ValidaDadosNotNull treats Nothing in this column as
                   ' missing but lets an empty string through.
                   Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_psb",System.Data.SqlDbType.VarChar, 8)
               End Get
           End Property

           Public Shared ReadOnly Property DtVencCarteira_psb() As Parameter 
               Get 
                   Return UAUADODBUtil.CriaADODBAParameter("@DtVencCarteira_psb",System.Data.SqlDbType.DateTime, 0)
               End Get
           End Property

           Public Shared ReadOnly Property DataAdesao_psb() As Parameter 
               Get 
                   Return UAUADODBUtil.CriaADODBAParameter("@DataAdesao_psb",System.Data.SqlDbType.DateTime, 0)
               End Get
           End Property

           Public Shared ReadOnly Property NumCapRh_psb() As Parameter 
               Get 
                   Return UAUADODBUtil.CriaADODBAParameter("@NumCapRh_psb",System.Data.SqlDbType.Int, 0)
               End Get
           End Property

           Public Shared ReadOnly Property Anexos_psb() As Parameter 
               Get 
                   ' TinyInt matches the Byte type of the Anexos_psb property and its getByte and
                   ' SetByte calls.
                   Return UAUADODBUtil.CriaADODBAParameter("@Anexos_psb",System.Data.SqlDbType.TinyInt, 0)
               End Get
           End Property

           Public Shared ReadOnly Property MudarFaixa_psb() As Parameter 
               Get 
                   ' Int here and Integer in the property below; AddNew and GetInfoData copy it
                   ' without a null check.
                   Return UAUADODBUtil.CriaADODBAParameter("@MudarFaixa_psb",System.Data.SqlDbType.Int, 0)
               End Get
           End Property


       End Class
#End Region	

#Region "class PlanoSaudeBeneficiariosColumnNames"
	
       ''' <summary>
       ''' COM-visible counterpart of ColumnNames. It returns the same strings as instance
       ''' properties, which a ComClass exposes to COM callers.
       ''' </summary>
       <ComClass()> _
       Public Class PlanoSaudeBeneficiariosColumnNames
           ''' <summary>
           ''' CType of a string literal to String converts nothing; the property returns the
           ''' literal, which must stay equal to ColumnNames.CodPlano_psb.
           ''' </summary>
           public Readonly Property CodPlano_psb() As String
               Get
                   Return CType("CodPlano_psb", String)
               End Get
           End Property

           public Readonly Property CodFunc_psb() As String
               Get
                   Return CType("CodFunc_psb", String)
               End Get
           End Property

           public Readonly Property CodDep_psb() As String
               Get
                   Return CType("CodDep_psb", String)
               End Get
           End Property

           public Readonly Property Matricula_psb() As String
               Get
                   Return CType("Matricula_psb", String)
               End Get
           End Property

           public Readonly Property DataInicio_psb() As String
               Get
                   Return CType("DataInicio_psb", String)
               End Get
           End Property

           public Readonly Property DataTermino_psb() As String
               Get
                   Return CType("DataTermino_psb", String)
               End Get
           End Property

           public Readonly Property Perc_psb() As String
               Get
                   Return CType("Perc_psb", String)
               End Get
           End Property

           public Readonly Property Cod_psb() As String
               Get
                   Return CType("Cod_psb", String)
               End Get
           End Property

           public Readonly Property DataAlt_psb() As String
               Get
                   Return CType("DataAlt_psb", String)
               End Get
           End Property

           public Readonly Property UsrAlt_psb() As String
               Get
                   Return CType("UsrAlt_psb", String)
               End Get
           End Property

           public Readonly Property DtVencCarteira_psb() As String
               Get
                   Return CType("DtVencCarteira_psb", String)
               End Get
           End Property

           public Readonly Property DataAdesao_psb() As String
               Get
                   Return CType("DataAdesao_psb", String)
               End Get
           End Property

           public Readonly Property NumCapRh_psb() As String
               Get
                   Return CType("NumCapRh_psb", String)
               End Get
           End Property

           public Readonly Property Anexos_psb() As String
               Get
                   Return CType("Anexos_psb", String)
               End Get
           End Property

           public Readonly Property MudarFaixa_psb() As String
               Get
                   Return CType("MudarFaixa_psb", String)
               End Get
           End Property

       End Class
#End Region	

#Region "class ColumnNames"
       ''' <summary>
       ''' Column names used as keys in queries, joins and null checks. Each must equal the table
       ''' column and the matching parameter name without "@".
       ''' </summary>
       <System.Runtime.InteropServices.ComVisible(False)> _
       Public Class ColumnNames
           ''' <summary>
           ''' Const values are compiled into the code that uses them, so after a column rename
           ''' every assembly using these names has to be rebuilt to see the new value.
           ''' </summary>
           Public Const CodPlano_psb as String = "CodPlano_psb"
           Public Const CodFunc_psb as String = "CodFunc_psb"
           Public Const CodDep_psb as String = "CodDep_psb"
           Public Const Matricula_psb as String = "Matricula_psb"
           Public Const DataInicio_psb as String = "DataInicio_psb"
           Public Const DataTermino_psb as String = "DataTermino_psb"
           Public Const Perc_psb as String = "Perc_psb"
           Public Const Cod_psb as String = "Cod_psb"
           Public Const DataAlt_psb as String = "DataAlt_psb"
           Public Const UsrAlt_psb as String = "UsrAlt_psb"
           Public Const DtVencCarteira_psb as String = "DtVencCarteira_psb"
           Public Const DataAdesao_psb as String = "DataAdesao_psb"
           Public Const NumCapRh_psb as String = "NumCapRh_psb"
           Public Const Anexos_psb as String = "Anexos_psb"
           Public Const MudarFaixa_psb as String = "MudarFaixa_psb"
       End Class	
#End Region	

#Region "MyMembers Fields"

       ''' <summary>
       ''' One Field slot per column. Each typed property passes its slot to GetField together with
       ''' the column name.
       ''' </summary>
       Private class MyFields

           ''' <summary>
           ''' Plain storage with no logic: each slot starts as Nothing and is only handed to
           ''' GetField by the typed properties of the entity.
           ''' </summary>
           Public Property CodPlano_psb() As Field 
               Get 
                   Return _CodPlano_psb
               End Get
               Set(ByVal value As Field)
                   _CodPlano_psb = value
               End Set
           End Property

           Private _CodPlano_psb As Field

           Public Property CodFunc_psb() As Field 
               Get 
                   Return _CodFunc_psb
               End Get
               Set(ByVal value As Field)
                   _CodFunc_psb = value
               End Set
           End Property

           Private _CodFunc_psb As Field

           Public Property CodDep_psb() As Field 
               Get 
                   Return _CodDep_psb
               End Get
               Set(ByVal value As Field)
                   _CodDep_psb = value
               End Set
           End Property

           Private _CodDep_psb As Field

           Public Property Matricula_psb() As Field 
               Get 
                   Return _Matricula_psb
               End Get
               Set(ByVal value As Field)
                   _Matricula_psb = value
               End Set
           End Property

           Private _Matricula_psb As Field

           Public Property DataInicio_psb() As Field 
               Get 
                   Return _DataInicio_psb
               End Get
               Set(ByVal value As Field)
                   _DataInicio_psb = value
               End Set
           End Property

           Private _DataInicio_psb As Field

           Public Property DataTermino_psb() As Field 
               Get 
                   Return _DataTermino_psb
               End Get
               Set(ByVal value As Field)
                   _DataTermino_psb = value
               End Set
           End Property

           Private _DataTermino_psb As Field

           Public Property Perc_psb() As Field 
               Get 
                   Return _Perc_psb
               End Get
               Set(ByVal value As Field)
                   _Perc_psb = value
               End Set
           End Property

           Private _Perc_psb As Field

           Public Property Cod_psb() As Field 
               Get 
                   Return _Cod_psb
               End Get
               Set(ByVal value As Field)
                   _Cod_psb = value
               End Set
           End Property

           Private _Cod_psb As Field

           Public Property DataAlt_psb() As Field 
               Get 
                   Return _DataAlt_psb
               End Get
               Set(ByVal value As Field)
                   _DataAlt_psb = value
               End Set
           End Property

           Private _DataAlt_psb As Field

           Public Property UsrAlt_psb() As Field 
               Get 
                   Return _UsrAlt_psb
               End Get
               Set(ByVal value As Field)
                   _UsrAlt_psb = value
               End Set
           End Property

           Private _UsrAlt_psb As Field

           Public Property DtVencCarteira_psb() As Field 
               Get 
                   Return _DtVencCarteira_psb
               End Get
               Set(ByVal value As Field)
                   _DtVencCarteira_psb = value
               End Set
           End Property

           Private _DtVencCarteira_psb As Field

           Public Property DataAdesao_psb() As Field 
               Get 
                   Return _DataAdesao_psb
               End Get
               Set(ByVal value As Field)
                   _DataAdesao_psb = value
               End Set
           End Property

           Private _DataAdesao_psb As Field

           Public Property NumCapRh_psb() As Field 
               Get 
                   Return _NumCapRh_psb
               End Get
               Set(ByVal value As Field)
                   _NumCapRh_psb = value
               End Set
           End Property

           Private _NumCapRh_psb As Field

           Public Property Anexos_psb() As Field 
               Get 
                   Return _Anexos_psb
               End Get
               Set(ByVal value As Field)
                   _Anexos_psb = value
               End Set
           End Property

           Private _Anexos_psb As Field

           Public Property MudarFaixa_psb() As Field 
               Get 
                   Return _MudarFaixa_psb
               End Get
               Set(ByVal value As Field)
                   _MudarFaixa_psb = value
               End Set
           End Property

           Private _MudarFaixa_psb As Field

       End Class
#End Region	

       ''' <summary>
       ''' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the generated commands
       ''' and the where and aggregate conditions.
       ''' </summary>
       Public Sub New() 
           ' Has to be set before any load or command is built, because each of those reads
           ' QuerySource.
           Me.QuerySource = "PlanoSaudeBeneficiarios"
       End Sub

       ''' <summary>
       ''' Only calls the base; the overload taking an info object adds validation and a key search
       ''' on top of this.
       ''' </summary>
       Public Overrides Sub AddNew()
           MyBase.AddNew()
       End Sub
	
       ''' <summary>
       ''' Loads every row with no filter, so no parameters are passed.
       ''' </summary>
       Public Function LoadAll() As Boolean
   
           ' Nothing instead of an empty ListDictionary; unlike LoadByPrimaryKey, no declaration
           ' text is placed before the SELECT.
           Dim parameters As ListDictionary = Nothing
   
           ' adCmdText tells ADO the string is SQL text, not a table or stored procedure name; the
           ' Boolean from LoadFromSql is returned unchanged.
           Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

       End Function

       ''' <summary>
       ''' Loads the row with the given composite key; the arguments follow the order in
       ''' GetPrimaryKeyFields.
       ''' </summary>
       Public Overridable Function LoadByPrimaryKey(  CodPlano_psb as Integer,   Cod_psb as Integer ) As Boolean

           ' Keys are Parameter definitions and values are the key arguments. ListDictionary
           ' enumerates in insertion order, so the two entries stay in the order they are added
           ' below.
           Dim parameters As ListDictionary = new ListDictionary()
           
           ' This is still empty when the SELECT text below is built. The key condition from
           ' GetWherePrimaryKey is appended afterwards, so the statement ends with "WHERE "
           ' followed by that condition.
           Dim strWherePrimaryKey As String = ""
           
           ' Only the two key parameters are passed, in the same order as GetPrimaryKeyFields.
           parameters.Add(_PlanoSaudeBeneficiarios.Parameters.CodPlano_psb, CodPlano_psb)
           parameters.Add(_PlanoSaudeBeneficiarios.Parameters.Cod_psb, Cod_psb)

           ' The text from CriaDeclaracaoParametros for these two entries is placed ahead of the
           ' SELECT in the final statement.
           Dim sqlDeclareParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
           
           'Gerando o sql
           Dim sql As String = sqlDeclareParameters +
                               "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWherePrimaryKey
           'Obtendo as partes 
           strWherePrimaryKey = MyBase.GetWherePrimaryKey()

           'Condição para mudar o SQL com chave primaria Composta
           sql = sql + strWherePrimaryKey 
   
           ' LoadFromSql receives the dictionary alongside the text, and its Boolean result is
           ' returned as is.
           Return MyBase.LoadFromSql(sql, parameters, CommandTypeEnum.adCmdText)
       End Function

       Private _columnNames As PlanoSaudeBeneficiariosColumnNames = nothing
   
       ''' <summary>
       ''' Created on first call and reused afterwards.
       ''' </summary>
       Public Function ColumnNamesCOM() As PlanoSaudeBeneficiariosColumnNames
   
           ' Lazy creation. The object holds no state, so one shared instance per entity serves
           ' every caller.
           If _columnNames Is Nothing Then
               _columnNames = New PlanoSaudeBeneficiariosColumnNames()			
           End If
   
           Return _columnNames
   
       End Function

       ''' <summary>
       ''' Typed access to the column in the current row. To tell a null from a value, check
       ''' IsColumnNull first or use the s_ property.
       ''' </summary>
       Public Overridable Property CodPlano_psb() As Integer
           Get
               ' The slot is read into a local and passed to GetField with the column name;
               ' getInteger then turns the Field's value into an Integer. No null check is made
               ' here.
               Dim myfield As field = fields.CodPlano_psb
               Return MyBase.getInteger(MyBase.GetField(myfield, ColumnNames.CodPlano_psb))
           End Get
           Set(ByVal Value As Integer)
               Dim myfield As field = fields.CodPlano_psb
               ' SetInteger writes through the Field that GetField returns, so the change lands in
               ' the current row of this entity, not in any info object.
               MyBase.SetInteger( MyBase.GetField(myfield, ColumnNames.CodPlano_psb), Value)
           End Set
       End Property

       Public Overridable Property CodFunc_psb() As Integer
           Get
               Dim myfield As field = fields.CodFunc_psb
               Return MyBase.getInteger(MyBase.GetField(myfield, ColumnNames.CodFunc_psb))
           End Get
           Set(ByVal Value As Integer)
               Dim myfield As field = fields.CodFunc_psb
               MyBase.SetInteger( MyBase.GetField(myfield, ColumnNames.CodFunc_psb), Value)
           End Set
       End Property

       Public Overridable Property CodDep_psb() As Integer
           Get
               Dim myfield As field = fields.CodDep_psb
               Return MyBase.getInteger(MyBase.GetField(myfield, ColumnNames.CodDep_psb))
           End Get
           Set(ByVal Value As Integer)
               Dim myfield As field = fields.CodDep_psb
               MyBase.SetInteger( MyBase.GetField(myfield, ColumnNames.CodDep_psb), Value)
           End Set
       End Property

       ''' <summary>
       ''' Text columns follow the same path with getString and SetString. Matricula_psb may be
       ''' null, which AddNew and GetInfoData check before copying.
       ''' </summary>
       Public Overridable Property Matricula_psb() As String
           Get
               Dim myfield As field = fields.Matricula_psb
               Return MyBase.getString(MyBase.GetField(myfield, ColumnNames.Matricula_psb))
           End Get
           Set(ByVal Value As String)
               Dim myfield As field = fields.Matricula_psb
               MyBase.SetString( MyBase.GetField(myfield, ColumnNames.Matricula_psb), Value)
           End Set
       End Property

       ''' <summary>
       ''' DataInicio_psb is required by ValidaDadosNotNull, and both GetInfoData and AddNew copy it
       ''' without a null check.
       ''' </summary>
       Public Overridable Property DataInicio_psb() As DateTime
           Get
               Dim myfield As field = fields.DataInicio_psb
               Return MyBase.getDateTime(MyBase.GetField(myfield, ColumnNames.DataInicio_psb))
           End Get
           Set(ByVal Value As DateTime)
               Dim myfield As field = fields.DataInicio_psb
               MyBase.SetDateTime( MyBase.GetField(myfield, ColumnNames.DataInicio_psb), Value)
           End Set
       End Property

       Public Overridable Property DataTermino_psb() As DateTime
           Get
               Dim myfield As field = fields.DataTermino_psb
               Return MyBase.getDateTime(MyBase.GetField(myfield, ColumnNames.DataTermino_psb))
           End Get
           Set(ByVal Value As DateTime)
               Dim myfield As field = fields.DataTermino_psb
               MyBase.SetDateTime( MyBase.GetField(myfield, ColumnNames.DataTermino_psb), Value)
           End Set
       End Property

       ''' <summary>
       ''' Double pairs with the adDouble definition in Parameters.Perc_psb; AddNew and GetInfoData
       ''' copy it without a null check.
       ''' </summary>
       Public Overridable Property Perc_psb() As Double
           Get
               Dim myfield As field = fields.Perc_psb
               Return MyBase.getDouble(MyBase.GetField(myfield, ColumnNames.Perc_psb))
           End Get
           Set(ByVal Value As Double)
               Dim myfield As field = fields.Perc_psb
               MyBase.SetDouble( MyBase.GetField(myfield, ColumnNames.Perc_psb), Value)
           End Set
       End Property

       ''' <summary>
       ''' Second key column; changing it on a loaded row changes which key that row carries in the
       ''' entity.
       ''' </summary>
       Public Overridable Property Cod_psb() As Integer
           Get
               Dim myfield As field = fields.Cod_psb
               Return MyBase.getInteger(MyBase.GetField(myfield, ColumnNames.Cod_psb))
           End Get
           Set(ByVal Value As Integer)
               Dim myfield As field = fields.Cod_psb
               MyBase.SetInteger( MyBase.GetField(myfield, ColumnNames.Cod_psb), Value)
           End Set
       End Property

       Public Overridable Property DataAlt_psb() As DateTime
           Get
               Dim myfield As field = fields.DataAlt_psb
               Return MyBase.getDateTime(MyBase.GetField(myfield, ColumnNames.DataAlt_psb))
           End Get
           Set(ByVal Value As DateTime)
               Dim myfield As field = fields.DataAlt_psb
               MyBase.SetDateTime( MyBase.GetField(myfield, ColumnNames.DataAlt_psb), Value)
           End Set
       End Property

       ''' <summary>
       ''' Copied without a null check by both AddNew and GetInfoData, while ValidaDadosNotNull
       ''' rejects only Nothing.
       ''' </summary>
       Public Overridable Property UsrAlt_psb() As String
           Get
               Dim myfield As field = fields.UsrAlt_psb
               Return MyBase.getString(MyBase.GetField(myfield, ColumnNames.UsrAlt_psb))
           End Get
           Set(ByVal Value As String)
               Dim myfield As field = fields.UsrAlt_psb
               MyBase.SetString( MyBase.GetField(myfield, ColumnNames.UsrAlt_psb), Value)
           End Set
       End Property

       Public Overridable Property DtVencCarteira_psb() As DateTime
           Get
               Dim myfield As field = fields.DtVencCarteira_psb
               Return MyBase.getDateTime(MyBase.GetField(myfield, ColumnNames.DtVencCarteira_psb))
           End Get
           Set(ByVal Value As DateTime)
               Dim myfield As field = fields.DtVencCarteira_psb
               MyBase.SetDateTime( MyBase.GetField(myfield, ColumnNames.DtVencCarteira_psb), Value)
           End Set
       End Property

       ''' <summary>
       ''' DataAdesao_psb may be null; GetInfoData skips it when null, so the info keeps its default
       ''' for this field.
       ''' </summary>
       Public Overridable Property DataAdesao_psb() As DateTime
           Get
               Dim myfield As field = fields.DataAdesao_psb
               Return MyBase.getDateTime(MyBase.GetField(myfield, ColumnNames.DataAdesao_psb))
           End Get
           Set(ByVal Value As DateTime)
               Dim myfield As field = fields.DataAdesao_psb
               MyBase.SetDateTime( MyBase.GetField(myfield, ColumnNames.DataAdesao_psb), Value)
           End Set
       End Property

       Public Overridable Property NumCapRh_psb() As Integer
           Get
               Dim myfield As field = fields.NumCapRh_psb
               Return MyBase.getInteger(MyBase.GetField(myfield, ColumnNames.NumCapRh_psb))
           End Get
           Set(ByVal Value As Integer)
               Dim myfield As field = fields.NumCapRh_psb
               MyBase.SetInteger( MyBase.GetField(myfield, ColumnNames.NumCapRh_psb), Value)
           End Set
       End Property

       ''' <summary>
       ''' Byte holds 0 to 255, the same range as SQL TinyInt, the type of Parameters.Anexos_psb.
       ''' </summary>
       Public Overridable Property Anexos_psb() As Byte
           Get
               Dim myfield As field = fields.Anexos_psb
               Return MyBase.getByte(MyBase.GetField(myfield, ColumnNames.Anexos_psb))
           End Get
           Set(ByVal Value As Byte)
               Dim myfield As field = fields.Anexos_psb
               MyBase.SetByte( MyBase.GetField(myfield, ColumnNames.Anexos_psb), Value)
           End Set
       End Property

       Public Overridable Property MudarFaixa_psb() As Integer
           Get
               Dim myfield As field = fields.MudarFaixa_psb
               Return MyBase.getInteger(MyBase.GetField(myfield, ColumnNames.MudarFaixa_psb))
           End Get
           Set(ByVal Value As Integer)
               Dim myfield As field = fields.MudarFaixa_psb
               MyBase.SetInteger( MyBase.GetField(myfield, ColumnNames.MudarFaixa_psb), Value)
           End Set
       End Property
 
       ''' <summary>
       ''' String form of the column. A null column reads as an empty string. Setting an empty
       ''' string, or Nothing (which VB compares equal to it), makes the column null, and any other
       ''' text goes through SetIntegerAsString. Every s_ property below follows the same rule.
       ''' </summary>
       Public Overridable Property s_CodPlano_psb() As String
           Get
               If IsColumnNull(ColumnNames.CodPlano_psb) Then
                   Return String.Empty
               End If
               ' Reached only for a non-null column; getIntegerAsString formats the value read
               ' through the same field slot as the Integer property.
               Dim myfield As field =  Me.fields.CodPlano_psb
               Return MyBase.getIntegerAsString( MyBase.GetField(myfield, ColumnNames.CodPlano_psb))
           End Get
           Set(ByVal Value As String)
               If System.String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.CodPlano_psb)
               Else
                   ' The text goes through SetIntegerAsString and then the typed property, so it
                   ' lands in the same field slot the Integer property writes.
                   Me.CodPlano_psb = MyBase.SetIntegerAsString(value)
               End If
           End Set
       End Property

       Public Overridable Property s_CodFunc_psb() As String
           Get
               If IsColumnNull(ColumnNames.CodFunc_psb) Then
                   Return String.Empty
               End If
               Dim myfield As field =  Me.fields.CodFunc_psb
               Return MyBase.getIntegerAsString( MyBase.GetField(myfield, ColumnNames.CodFunc_psb))
           End Get
           Set(ByVal Value As String)
               If System.String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.CodFunc_psb)
               Else
                   Me.CodFunc_psb = MyBase.SetIntegerAsString(value)
               End If
           End Set
       End Property

       Public Overridable Property s_CodDep_psb() As String
           Get
               If IsColumnNull(ColumnNames.CodDep_psb) Then
                   Return String.Empty
               End If
               Dim myfield As field =  Me.fields.CodDep_psb
               Return MyBase.getIntegerAsString( MyBase.GetField(myfield, ColumnNames.CodDep_psb))
           End Get
           Set(ByVal Value As String)
               If System.String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.CodDep_psb)
               Else
                   Me.CodDep_psb = MyBase.SetIntegerAsString(value)
               End If
           End Set
       End Property

       Public Overridable Property s_Matricula_psb() As String
           Get
               If IsColumnNull(ColumnNames.Matricula_psb) Then
                   Return String.Empty
               End If
               Dim myfield As field =  Me.fields.Matricula_psb
               Return MyBase.getStringAsString( MyBase.GetField(myfield, ColumnNames.Matricula_psb))
           End Get
           Set(ByVal Value As String)
               If System.String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.Matricula_psb)
               Else
                   ' A non-empty text is stored through SetStringAsString and the String property.
                   ' An empty text is never stored as such; it always makes the column null.
                   Me.Matricula_psb = MyBase.SetStringAsString(value)
               End If
           End Set
       End Property

       Public Overridable Property s_DataInicio_psb() As String
           Get
               If IsColumnNull(ColumnNames.DataInicio_psb) Then
                   Return String.Empty
               End If
               Dim myfield As field =  Me.fields.DataInicio_psb
               Return MyBase.getDateTimeAsString( MyBase.GetField(myfield, ColumnNames.DataInicio_psb))
           End Get
           Set(ByVal Value As String)
               If System.String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.DataInicio_psb)
               Else
                   ' Parsing is left to SetDateTimeAsString, so the accepted formats are decided
                   ' there; an empty text never reaches it.
                   Me.DataInicio_psb = MyBase.SetDateTimeAsString(value)
               End If
           End Set
       End Property

       Public Overridable Property s_DataTermino_psb() As String
           Get
               If IsColumnNull(ColumnNames.DataTermino_psb) Then
                   Return String.Empty
               End If
               Dim myfield As field =  Me.fields.DataTermino_psb
               Return MyBase.getDateTimeAsString( MyBase.GetField(myfield, ColumnNames.DataTermino_psb))
           End Get
           Set(ByVal Value As String)
               If System.String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.DataTermino_psb)
               Else
                   Me.DataTermino_psb = MyBase.SetDateTimeAsString(value)
               End If
           End Set
       End Property

       Public Overridable Property s_Perc_psb() As String
           Get
               If IsColumnNull(ColumnNames.Perc_psb) Then
                   Return String.Empty
               End If
               Dim myfield As field =  Me.fields.Perc_psb
               Return MyBase.getDoubleAsString( MyBase.GetField(myfield, ColumnNames.Perc_psb))
           End Get
           Set(ByVal Value As String)
               If System.String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.Perc_psb)
               Else
                   ' SetDoubleAsString converts the text before it reaches the Double property,
                   ' while "" nulls the column instead.
                   Me.Perc_psb = MyBase.SetDoubleAsString(value)
               End If
           End Set
       End Property

       Public Overridable Property s_Cod_psb() As String
           Get
               If IsColumnNull(ColumnNames.Cod_psb) Then
                   Return String.Empty
               End If
               Dim myfield As field =  Me.fields.Cod_psb
               Return MyBase.getIntegerAsString( MyBase.GetField(myfield, ColumnNames.Cod_psb))
           End Get
           Set(ByVal Value As String)
               If System.String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.Cod_psb)
               Else
                   Me.Cod_psb = MyBase.SetIntegerAsString(value)
               End If
           End Set
       End Property

       Public Overridable Property s_DataAlt_psb() As String
           Get
               If IsColumnNull(ColumnNames.DataAlt_psb) Then
                   Return String.Empty
               End If
               Dim myfield As field =  Me.fields.DataAlt_psb
               Return MyBase.getDateTimeAsString( MyBase.GetField(myfield, ColumnNames.DataAlt_psb))
           End Get
           Set(ByVal Value As String)
               If System.String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.DataAlt_psb)
               Else
                   Me.DataAlt_psb = MyBase.SetDateTimeAsString(value)
               End If
           End Set
       End Property

       Public Overridable Property s_UsrAlt_psb() As String
           Get
               If IsColumnNull(ColumnNames.UsrAlt_psb) Then
                   Return String.Empty
               End If
               Dim myfield As field =  Me.fields.UsrAlt_psb
               Return MyBase.getStringAsString( MyBase.GetField(myfield, ColumnNames.UsrAlt_psb))
           End Get
           Set(ByVal Value As String)
               If System.String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.UsrAlt_psb)
               Else
                   Me.UsrAlt_psb = MyBase.SetStringAsString(value)
               End If
           End Set
       End Property

       Public Overridable Property s_DtVencCarteira_psb() As String
           Get
               If IsColumnNull(ColumnNames.DtVencCarteira_psb) Then
                   Return String.Empty
               End If
               Dim myfield As field =  Me.fields.DtVencCarteira_psb
               Return MyBase.getDateTimeAsString( MyBase.GetField(myfield, ColumnNames.DtVencCarteira_psb))
           End Get
           Set(ByVal Value As String)
               If System.String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.DtVencCarteira_psb)
               Else
                   Me.DtVencCarteira_psb = MyBase.SetDateTimeAsString(value)
               End If
           End Set
       End Property

       Public Overridable Property s_DataAdesao_psb() As String
           Get
               If IsColumnNull(ColumnNames.DataAdesao_psb) Then
                   Return String.Empty
               End If
               Dim myfield As field =  Me.fields.DataAdesao_psb
               Return MyBase.getDateTimeAsString( MyBase.GetField(myfield, ColumnNames.DataAdesao_psb))
           End Get
           Set(ByVal Value As String)
               If System.String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.DataAdesao_psb)
               Else
                   Me.DataAdesao_psb = MyBase.SetDateTimeAsString(value)
               End If
           End Set
       End Property

       Public Overridable Property s_NumCapRh_psb() As String
           Get
               If IsColumnNull(ColumnNames.NumCapRh_psb) Then
                   Return String.Empty
               End If
               Dim myfield As field =  Me.fields.NumCapRh_psb
               Return MyBase.getIntegerAsString( MyBase.GetField(myfield, ColumnNames.NumCapRh_psb))
           End Get
           Set(ByVal Value As String)
               If System.String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.NumCapRh_psb)
               Else
                   Me.NumCapRh_psb = MyBase.SetIntegerAsString(value)
               End If
           End Set
       End Property

       Public Overridable Property s_Anexos_psb() As String
           Get
               If IsColumnNull(ColumnNames.Anexos_psb) Then
                   Return String.Empty
               End If
               Dim myfield As field =  Me.fields.Anexos_psb
               Return MyBase.getByteAsString( MyBase.GetField(myfield, ColumnNames.Anexos_psb))
           End Get
           Set(ByVal Value As String)
               If System.String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.Anexos_psb)
               Else
                   ' The converted value goes through the Byte property, whose range is 0 to 255.
                   Me.Anexos_psb = MyBase.SetByteAsString(value)
               End If
           End Set
       End Property

       Public Overridable Property s_MudarFaixa_psb() As String
           Get
               If IsColumnNull(ColumnNames.MudarFaixa_psb) Then
                   Return String.Empty
               End If
               Dim myfield As field =  Me.fields.MudarFaixa_psb
               Return MyBase.getIntegerAsString( MyBase.GetField(myfield, ColumnNames.MudarFaixa_psb))
           End Get
           Set(ByVal Value As String)
               If System.String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.MudarFaixa_psb)
               Else
                   Me.MudarFaixa_psb = MyBase.SetIntegerAsString(value)
               End If
           End Set
       End Property


       ''' <summary>
       ''' Builds a parameterized INSERT covering all 15 columns, with values bound by position.
       ''' </summary>
       Protected Overrides Function GetInsertCommand() As Command

           ' A new ADO command with only its type set here; CreateParameters fills the Parameters
           ' collection that the loop below reads.
           Dim cmd = new CommandClass()
           Dim sbFields, sbParams As System.Text.StringBuilder
           sbFields = new System.Text.StringBuilder()
           sbParams = new System.Text.StringBuilder()

           cmd.CommandType = CommandTypeEnum.adCmdText

           Me.CreateParameters(cmd)
           ' The loop reads the collection back in append order, adding one bracketed name and one
           ' placeholder per parameter, fifteen of each.
           For Each param As Parameter In cmd.Parameters

               ' The column name is the parameter name with "@" removed. Each parameter name must
               ' therefore stay "@" plus the exact column name, or the INSERT names a column the
               ' table does not have.
               sbFields.Append("[") : sbFields.Append(param.Name.Replace("@", "")) : sbFields.Append("],")

               ' "?" is ADO's positional placeholder, so binding depends on order alone and not on
               ' the parameter names.
               sbParams.Append("?,")
   
           Next

           ' The column list and the "?" placeholders come from the same loop, so the nth "?"
           ' binds to the nth parameter by position. ToString(0, Length - 1) cuts the last comma
           ' from each builder. With the 15 parameters from CreateParameters, the text is "INSERT
           ' INTO [PlanoSaudeBeneficiarios] ([CodPlano_psb],...,[MudarFaixa_psb]) VALUES
           ' (?,...,?)" with 15 placeholders.
           cmd.CommandText = "INSERT INTO [" + Me.QuerySource + "] (" & sbFields.ToString(0, sbFields.Length - 1) & ") VALUES (" & sbParams.ToString(0, sbParams.Length - 1) & ")  "
   
           Return cmd

       End Function

       ''' <summary>
       ''' The UPDATE text comes from GetSQLUpdate, using the same parameter collection and order
       ''' as the INSERT.
       ''' </summary>
       Protected Overrides Function GetUpdateCommand() As Command

           Dim cmd = New CommandClass()
           cmd.CommandType = CommandTypeEnum.adCmdText

           ' The same fifteen parameters in the same order as the INSERT, the two key columns
           ' included.
           Me.CreateParameters(cmd)

           ' GetSQLUpdate builds the text from this parameter collection; how key and non-key
           ' columns are used in it is decided there.
           cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

       	Return cmd
   
       End Function
       
       Protected Overrides Function GetDeleteCommand() As Command

           Dim cmd As Command
           Dim whereParameters = new StringBuilder()

           cmd = new CommandClass ()
           cmd.CommandType = CommandTypeEnum.adCmdText

           ' Only the key pair is appended here, CodPlano_psb then Cod_psb, rather than all
           ' fifteen from CreateParameters.
           cmd.Parameters.Append(_PlanoSaudeBeneficiarios.Parameters.CodPlano_psb)
        cmd.Parameters.Append(_PlanoSaudeBeneficiarios.Parameters.Cod_psb)

           ' The text from CriaDeclaracaoParametros is built from the two key parameters and kept
           ' in CommandText only long enough to be read back as sqlParams.
           cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

           Dim sqlParams As String = cmd.CommandText
   
           ' The DELETE carries only the two key parameters, CodPlano_psb and then Cod_psb. The
           ' text from CriaDeclaracaoParametros comes first, and the key condition from
           ' GetWherePrimaryKey comes last.
           cmd.CommandText = sqlParams + "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
   
           Return cmd

       End Function

       ''' <summary>
       ''' Appends all 15 column parameters in a fixed order. The INSERT text follows this order,
       ''' and GetSQLUpdate receives the same collection. Adding, removing or moving a column means
       ''' changing this list and the Parameters class together.
       ''' </summary>
       Private sub CreateParameters(ByVal cmd As Command)

           ' CodPlano_psb comes first and Cod_psb eighth, so within the full list the two key
           ' columns are not next to each other; GetSQLUpdate receives them in these positions.
           cmd.Parameters.Append(_PlanoSaudeBeneficiarios.Parameters.CodPlano_psb)
           cmd.Parameters.Append(_PlanoSaudeBeneficiarios.Parameters.CodFunc_psb)
           cmd.Parameters.Append(_PlanoSaudeBeneficiarios.Parameters.CodDep_psb)
           cmd.Parameters.Append(_PlanoSaudeBeneficiarios.Parameters.Matricula_psb)
           cmd.Parameters.Append(_PlanoSaudeBeneficiarios.Parameters.DataInicio_psb)
           cmd.Parameters.Append(_PlanoSaudeBeneficiarios.Parameters.DataTermino_psb)
           cmd.Parameters.Append(_PlanoSaudeBeneficiarios.Parameters.Perc_psb)
           cmd.Parameters.Append(_PlanoSaudeBeneficiarios.Parameters.Cod_psb)
           cmd.Parameters.Append(_PlanoSaudeBeneficiarios.Parameters.DataAlt_psb)
           cmd.Parameters.Append(_PlanoSaudeBeneficiarios.Parameters.UsrAlt_psb)
           cmd.Parameters.Append(_PlanoSaudeBeneficiarios.Parameters.DtVencCarteira_psb)
           cmd.Parameters.Append(_PlanoSaudeBeneficiarios.Parameters.DataAdesao_psb)
           cmd.Parameters.Append(_PlanoSaudeBeneficiarios.Parameters.NumCapRh_psb)
           cmd.Parameters.Append(_PlanoSaudeBeneficiarios.Parameters.Anexos_psb)
           cmd.Parameters.Append(_PlanoSaudeBeneficiarios.Parameters.MudarFaixa_psb)

       End Sub
 

       ''' <summary>
       ''' The composite key, in the order the key parameters are appended in LoadByPrimaryKey and
       ''' GetDeleteCommand. These strings must equal ColumnNames.CodPlano_psb and
       ''' ColumnNames.Cod_psb.
       ''' </summary>
       Protected Overrides Function GetPrimaryKeyFields() As String()
           Return New String(){"CodPlano_psb","Cod_psb"}
       End Function

       ''' <summary>
       ''' Positions the cursor by rewinding and stepping forward, so the cost grows with Index.
       ''' Index 0 or below stays at the rewound position, and Index 2 makes two MoveNext calls.
       ''' </summary>
       Public Sub Item(  Index as Integer)

           ' An Index at or past RowCount makes RowCount - 1 moves from the rewound position.
           ' For RowCount 3, that is two moves, which steps to the third row.
           if Index >= Me.RowCount then
               Me.Rewind()
               ' With RowCount 0, Index 0 already meets Index >= RowCount; the loop 0 To -2 runs
               ' no times and the cursor stays at the rewound position.
               For i As Integer = 0 To RowCount-2
                   MoveNext()
               Next i
 
               Return
   
           End If

           if Index <= 0 then
               Me.Rewind()

               Return
       
           End If

           Me.Rewind()
           ' For RowCount 3 and Index 1, the loop 0 To 0 makes one MoveNext and stops on the
           ' second row, so Index counts rows from 0.
           For i As Integer = 0 To Index-1
               MoveNext()
           Next i

       End Sub

#Region "MyMembers Fields"
       ''' <summary>
       ''' A single instance shared by all typed properties of this entity.
       ''' </summary>
       Private fields As New MyFields()
#End Region	

       ''' <summary>
       ''' Validation runs before the base insert, so a missing required value throws
       ''' ExceptionValoresInvalidos before any database call.
       ''' </summary>
       Public Overloads Sub Insert( ByVal objPlanoSaudeBeneficiariosInfo as PlanoSaudeBeneficiariosInfo)

           ' The Try/Catch only rethrows, so any exception from ValidaDados or the base insert
           ' reaches the caller as it was raised.
           Try 

               ValidaDados (objPlanoSaudeBeneficiariosInfo)

               MyBase.Insert(CType(objPlanoSaudeBeneficiariosInfo, Info))

           Catch ex As Exception
               ' Throw without an argument rethrows the same exception and keeps its original
               ' stack trace.
               Throw
           End Try

       End Sub

       ''' <summary>
       ''' Runs the same required-field validation as Insert before the base update.
       ''' </summary>
       Public Overloads Sub Alter ( ByVal objPlanoSaudeBeneficiariosInfo as PlanoSaudeBeneficiariosInfo)

           ' Same shape as Insert: validation first, then the base Alter with the info typed as
           ' Info, and a catch that only rethrows.
           Try

               ValidaDados (objPlanoSaudeBeneficiariosInfo)

               MyBase.Alter(CType(objPlanoSaudeBeneficiariosInfo, Info))

           Catch ex As Exception
               Throw

           End Try
       End Sub

       ''' <summary>
       ''' Builds an info holding only the two key values and passes it to the other overload;
       ''' every other field keeps its default.
       ''' </summary>
       Public Overloads Sub Delete(ByVal CodPlano_psb as Integer,   Cod_psb as Integer)

           Try

               ValidaDELETE (CodPlano_psb,   Cod_psb)
       
               Dim PlanoSaudeBeneficiariosInfoDelete As New PlanoSaudeBeneficiariosInfo()

               PlanoSaudeBeneficiariosInfoDelete.CodPlano_psb = CodPlano_psb	
               PlanoSaudeBeneficiariosInfoDelete.Cod_psb= Cod_psb	
               ' Delegating to the info overload means the local recordset cleanup there also runs
               ' for a key-only delete.
               Delete(PlanoSaudeBeneficiariosInfoDelete)

           Catch ex As Exception
               Throw

           End Try
       End Sub

       ''' <summary>
       ''' Deletes through the base class. When this entity has rows loaded, it also removes the
       ''' matching row from the in-memory recordset so the local data no longer shows it.
       ''' </summary>
       Public Overloads Sub Delete( ByVal objPlanoSaudeBeneficiariosInfo as PlanoSaudeBeneficiariosInfo)

           Dim PlanoSaudeBeneficiariosBase As New PlanoSaudeBeneficiarios()

           Try

               ValidaDELETE (objPlanoSaudeBeneficiariosInfo.CodPlano_psb,   objPlanoSaudeBeneficiariosInfo.Cod_psb)

               ' The database delete comes before the local search, so when it throws, the loaded
               ' rows are left as they were.
               MyBase.Delete(CType(objPlanoSaudeBeneficiariosInfo,Info))

               ' With no rows loaded there is nothing local to remove, so the position save,
               ' search and restore are skipped.
               If MyBase.RowCount <> 0 Then
                   'Início Rotina  Objeto Desconectado 
                   MyBase.ArmazenarPosicaoEFiltro()
        
                   ' Only the two key fields are set, because the key search uses nothing else.
                   Dim PlanoSaudeBeneficiariosInfoDelete As New PlanoSaudeBeneficiariosInfo()

                   PlanoSaudeBeneficiariosInfoDelete.CodPlano_psb = objPlanoSaudeBeneficiariosInfo.CodPlano_psb
                   PlanoSaudeBeneficiariosInfoDelete.Cod_psb = objPlanoSaudeBeneficiariosInfo.Cod_psb

                   MyBase.FindByPrimaryKey(CType(PlanoSaudeBeneficiariosInfoDelete, Info))

                   ' EOF after the search means the row is not loaded locally, and the local data
                   ' is left as it is.
                   If Me.DefaultView.EOF = False Then
                       ' adAffectCurrent limits the delete to the row the search left as current.
                       Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                       ' Commits the local deletion for the current record only, leaving pending
                       ' changes on other rows untouched.
                       Me.AcceptChanges(AffectEnum.adAffectCurrent)
                   End If

                   'Fim Rotina  Objeto Desconectado 
                   MyBase.RestaurarPosicaoFiltro()
               End If

           Catch ex As Exception
               Throw

           End Try

       End Sub	

       ''' <summary>
       ''' Copies the current row into a new info object, so later changes to the info do not touch
       ''' this entity.
       ''' </summary>
       Public Function GetInfoData() As PlanoSaudeBeneficiariosInfo

           ' A new info each call, filled from the current row through the typed properties, so
           ' GetField and the typed getters decide each value copied.
           Dim PlanoSaudeBeneficiariosInfoReturn As New PlanoSaudeBeneficiariosInfo()

           ' This is true only when neither BOF nor EOF is set; ADO sets one of them when there
           ' is no current row. Otherwise the info is returned with every field at its default.
           If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then

               ' CodPlano_psb, DataInicio_psb, Perc_psb, Cod_psb, DataAlt_psb, UsrAlt_psb,
               ' NumCapRh_psb and MudarFaixa_psb are copied without a null check, the same eight
               ' columns that AddNew copies unconditionally.
               PlanoSaudeBeneficiariosInfoReturn.CodPlano_psb = Me.CodPlano_psb
               ' When a nullable column is null, the matching field of the returned info is not
               ' assigned and keeps its default.
               If Not IsColumnNull(ColumnNames.CodFunc_psb) Then
                   PlanoSaudeBeneficiariosInfoReturn.CodFunc_psb = Me.CodFunc_psb
               End If

               If Not IsColumnNull(ColumnNames.CodDep_psb) Then
                   PlanoSaudeBeneficiariosInfoReturn.CodDep_psb = Me.CodDep_psb
               End If

               If Not IsColumnNull(ColumnNames.Matricula_psb) Then
                   PlanoSaudeBeneficiariosInfoReturn.Matricula_psb = Me.Matricula_psb
               End If

               PlanoSaudeBeneficiariosInfoReturn.DataInicio_psb = Me.DataInicio_psb
               If Not IsColumnNull(ColumnNames.DataTermino_psb) Then
                   PlanoSaudeBeneficiariosInfoReturn.DataTermino_psb = Me.DataTermino_psb
               End If

               PlanoSaudeBeneficiariosInfoReturn.Perc_psb = Me.Perc_psb
               PlanoSaudeBeneficiariosInfoReturn.Cod_psb = Me.Cod_psb
               PlanoSaudeBeneficiariosInfoReturn.DataAlt_psb = Me.DataAlt_psb
               PlanoSaudeBeneficiariosInfoReturn.UsrAlt_psb = Me.UsrAlt_psb
               If Not IsColumnNull(ColumnNames.DtVencCarteira_psb) Then
                   PlanoSaudeBeneficiariosInfoReturn.DtVencCarteira_psb = Me.DtVencCarteira_psb
               End If

               If Not IsColumnNull(ColumnNames.DataAdesao_psb) Then
                   PlanoSaudeBeneficiariosInfoReturn.DataAdesao_psb = Me.DataAdesao_psb
               End If

               PlanoSaudeBeneficiariosInfoReturn.NumCapRh_psb = Me.NumCapRh_psb
               If Not IsColumnNull(ColumnNames.Anexos_psb) Then
                   PlanoSaudeBeneficiariosInfoReturn.Anexos_psb = Me.Anexos_psb
               End If

               PlanoSaudeBeneficiariosInfoReturn.MudarFaixa_psb = Me.MudarFaixa_psb
           End If

           ' The result is never Nothing. With no current row it is a fresh info with defaults, so
           ' callers cannot use Nothing to detect an empty entity.
           Return PlanoSaudeBeneficiariosInfoReturn

       End Function
       ''' <summary>
       ''' Required-field check shared by Insert, Alter and AddNew.
       ''' </summary>
       Private Sub ValidaDados ( objPlanoSaudeBeneficiariosInfo as PlanoSaudeBeneficiariosInfo)
           Try 

               ' Only delegates; a check added here would run for Insert, Alter and AddNew alike,
               ' before any of them touches data.
               ValidaDadosNotNull(objPlanoSaudeBeneficiariosInfo)

           Catch ex As Exception
               Throw
           End Try
       End Sub

       Private Sub ValidaDELETE(byVal CodPlano_psb as Integer,   byVal Cod_psb as Integer)

       End Sub

       ''' <summary>
       ''' Validation runs before any row is touched. An info missing DataInicio_psb, DataAlt_psb
       ''' or UsrAlt_psb throws without adding or changing a row.
       ''' </summary>
       Public Overloads Sub AddNew ( ByVal objPlanoSaudeBeneficiariosInfo as PlanoSaudeBeneficiariosInfo)
           Try

               ValidaDados (objPlanoSaudeBeneficiariosInfo)

               ' When rows are loaded, a row with the same key is overwritten in place rather
               ' than duplicated. A new row is added only when the key search ends at EOF, or
               ' when nothing is loaded.
               If MyBase.RowCount <> 0 Then

                   ' The search receives the whole info; when it finds a row, that row becomes the
                   ' current one for the assignments below.
                   MyBase.FindByPrimaryKey(objPlanoSaudeBeneficiariosInfo)

                   ' EOF means the search passed the last row without a match; the row added then
                   ' becomes the current one that the assignments fill.
                   If Me.DefaultView.EOF = True Then
                       MyBase.AddNew()
                   End If

               Else

                   ' With nothing loaded no search is made, so a key that exists in the database
                   ' but is not loaded still gets a new local row.
                   MyBase.AddNew()

               End If

               ' These eight columns are copied without a null check: CodPlano_psb,
               ' DataInicio_psb, Perc_psb, Cod_psb, DataAlt_psb, UsrAlt_psb, NumCapRh_psb and
               ' MudarFaixa_psb. The other columns check IsColumnNull on the info and set the
               ' column to null instead of copying a default value.
               Me.CodPlano_psb = objPlanoSaudeBeneficiariosInfo.CodPlano_psb

               ' The null test uses the info's own IsColumnNull and ColumnNames, and SetColumnNull
               ' on this entity takes the same name, so the two sets of names must agree.
               If objPlanoSaudeBeneficiariosInfo.IsColumnNull(objPlanoSaudeBeneficiariosInfo.ColumnNames.CodFunc_psb) Then
                   MyBase.SetColumnNull(objPlanoSaudeBeneficiariosInfo.ColumnNames.CodFunc_psb)
               Else
                   Me.CodFunc_psb = objPlanoSaudeBeneficiariosInfo.CodFunc_psb
               End If

               If objPlanoSaudeBeneficiariosInfo.IsColumnNull(objPlanoSaudeBeneficiariosInfo.ColumnNames.CodDep_psb) Then
                   MyBase.SetColumnNull(objPlanoSaudeBeneficiariosInfo.ColumnNames.CodDep_psb)
               Else
                   Me.CodDep_psb = objPlanoSaudeBeneficiariosInfo.CodDep_psb
               End If

               If objPlanoSaudeBeneficiariosInfo.IsColumnNull(objPlanoSaudeBeneficiariosInfo.ColumnNames.Matricula_psb) Then
                   MyBase.SetColumnNull(objPlanoSaudeBeneficiariosInfo.ColumnNames.Matricula_psb)
               Else
                   Me.Matricula_psb = objPlanoSaudeBeneficiariosInfo.Matricula_psb
               End If

               ' Required by ValidaDadosNotNull, so the value copied here is never the default
               ' DateTime.
               Me.DataInicio_psb = objPlanoSaudeBeneficiariosInfo.DataInicio_psb

               If objPlanoSaudeBeneficiariosInfo.IsColumnNull(objPlanoSaudeBeneficiariosInfo.ColumnNames.DataTermino_psb) Then
                   MyBase.SetColumnNull(objPlanoSaudeBeneficiariosInfo.ColumnNames.DataTermino_psb)
               Else
                   Me.DataTermino_psb = objPlanoSaudeBeneficiariosInfo.DataTermino_psb
               End If

               Me.Perc_psb = objPlanoSaudeBeneficiariosInfo.Perc_psb

               Me.Cod_psb = objPlanoSaudeBeneficiariosInfo.Cod_psb

               Me.DataAlt_psb = objPlanoSaudeBeneficiariosInfo.DataAlt_psb

               ' UsrAlt_psb passed validation only by not being Nothing, so an empty string is
               ' copied into the row as it is.
               Me.UsrAlt_psb = objPlanoSaudeBeneficiariosInfo.UsrAlt_psb

               If objPlanoSaudeBeneficiariosInfo.IsColumnNull(objPlanoSaudeBeneficiariosInfo.ColumnNames.DtVencCarteira_psb) Then
                   MyBase.SetColumnNull(objPlanoSaudeBeneficiariosInfo.ColumnNames.DtVencCarteira_psb)
               Else
                   Me.DtVencCarteira_psb = objPlanoSaudeBeneficiariosInfo.DtVencCarteira_psb
               End If

               If objPlanoSaudeBeneficiariosInfo.IsColumnNull(objPlanoSaudeBeneficiariosInfo.ColumnNames.DataAdesao_psb) Then
                   MyBase.SetColumnNull(objPlanoSaudeBeneficiariosInfo.ColumnNames.DataAdesao_psb)
               Else
                   Me.DataAdesao_psb = objPlanoSaudeBeneficiariosInfo.DataAdesao_psb
               End If

               Me.NumCapRh_psb = objPlanoSaudeBeneficiariosInfo.NumCapRh_psb

               If objPlanoSaudeBeneficiariosInfo.IsColumnNull(objPlanoSaudeBeneficiariosInfo.ColumnNames.Anexos_psb) Then
                   MyBase.SetColumnNull(objPlanoSaudeBeneficiariosInfo.ColumnNames.Anexos_psb)
               Else
                   Me.Anexos_psb = objPlanoSaudeBeneficiariosInfo.Anexos_psb
               End If

               Me.MudarFaixa_psb = objPlanoSaudeBeneficiariosInfo.MudarFaixa_psb

           Catch ex As Exception
               Throw
           End Try

       End Sub
       ''' <summary>
       ''' Collects the name of each missing required field, each followed by a comma, for example
       ''' "DataInicio_psb,UsrAlt_psb,". It then throws one ExceptionValoresInvalidos that lists
       ''' them all.
       ''' </summary>
       Private Sub ValidaDadosNotNull(objPlanoSaudeBeneficiariosInfo as PlanoSaudeBeneficiariosInfo)

           ' Names are appended in check order, DataInicio_psb, DataAlt_psb, then UsrAlt_psb. With
           ' only the last two missing the message is "DataAlt_psb,UsrAlt_psb,", trailing comma
           ' kept.
           Dim StrMensagem As String = ""

           Try 

               ' A time-only date literal is midnight of January 1 of year 1, which is the
               ' default DateTime. An unset date therefore counts as missing.
               If objPlanoSaudeBeneficiariosInfo.DataInicio_psb = #12:00:00 AM# Then
                   StrMensagem = StrMensagem & "DataInicio_psb,"
               End If

               If objPlanoSaudeBeneficiariosInfo.DataAlt_psb = #12:00:00 AM# Then
                   StrMensagem = StrMensagem & "DataAlt_psb,"
               End If

               ' Only Nothing counts as missing here; an empty string passes.
               If objPlanoSaudeBeneficiariosInfo.UsrAlt_psb Is Nothing Then
                   StrMensagem = StrMensagem & "UsrAlt_psb,"
               End If

               ' An empty message means all three checks passed, and the method returns without
               ' throwing.
               If StrMensagem <> "" Then

                   ' The first argument is an empty string, and the collected names go in the
                   ' second.
                   Throw New ExceptionValoresInvalidos("", StrMensagem)

               End If

           Catch ex As Exception
               Throw
           End Try

       End Sub
   End Class
