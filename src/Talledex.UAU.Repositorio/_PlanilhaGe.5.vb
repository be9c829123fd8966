' Builds per-column filter and aggregate handles for the _PlanilhaGe entity, compiled only when
' the conditional constant Compact is not true. WhereClause hands out one cached WhereParameter
' per column. The first read of a column goes through TearOff, which builds an Equal comparison
' from the column name and the matching member of Parameters, then registers it on the entity's
' Query against QuerySource. WhereClauseReset drops every cached handle and flushes the query's
' where parameters, so later reads start a new set. AggregateClause follows the same lazy pattern
' for AggregateParameter handles, drawing them from a TearOffAggregateParameter it builds on first
' use.
#If Not Compact Then

Imports Talledex.UAU.DAL
Imports System
Imports System.Data.SqlClient

Partial Public MustInherit Class _PlanilhaGe
	Inherits SqlClientEntity

       Partial Public Class WhereClause

           ''' <summary>
           ''' Read-once cache for the CodCateg_pla filter. The first read builds the handle through
           ''' TearOff, which also registers it on the entity's query, and later reads return that
           ''' same object. Example: reading this property twice leaves one CodCateg_pla entry in
           ''' the query, while reading TearOff.CodCateg_pla twice adds two entries.
           ''' </summary>
           Public ReadOnly Property CodCateg_pla() As WhereParameter
               Get
                   ' Nothing here means either that the property has not been read yet or that
                   ' WhereClauseReset ran since the last read. Both cases fall through to TearOff,
                   ' which builds and registers a new handle.
                   If _CodCateg_pla_W Is Nothing Then
                       ' TearOff's property both creates and registers the parameter, so this
                       ' assignment happens only after the query already holds it.
                       _CodCateg_pla_W = TearOff.CodCateg_pla
                   End If
                   ' Every caller gets the same instance, so a change one caller makes to the
                   ' returned object is seen by any later caller of this clause.
                   Return _CodCateg_pla_W
               End Get
           End Property

           ''' <summary>
           ''' ItemQtdeUnid_pla filter, using the same lazy cache as CodCateg_pla. The handle stays
           ''' in _ItemQtdeUnid_pla_W until WhereClauseReset clears it.
           ''' </summary>
           Public ReadOnly Property ItemQtdeUnid_pla() As WhereParameter
               Get
                   ' A non-Nothing field skips TearOff entirely, which is what keeps repeated
                   ' reads from adding more conditions on this column.
                   If _ItemQtdeUnid_pla_W Is Nothing Then
                       _ItemQtdeUnid_pla_W = TearOff.ItemQtdeUnid_pla
                   End If
                   Return _ItemQtdeUnid_pla_W
               End Get
           End Property

           ''' <summary>
           ''' ItemPai_pla filter. The first read registers one Equal condition on the query, and
           ''' further reads before a reset reuse it.
           ''' </summary>
           Public ReadOnly Property ItemPai_pla() As WhereParameter
               Get
                   If _ItemPai_pla_W Is Nothing Then
                       _ItemPai_pla_W = TearOff.ItemPai_pla
                   End If
                   Return _ItemPai_pla_W
               End Get
           End Property

           ''' <summary>
           ''' Agrupador_pla filter, cached in _Agrupador_pla_W after the first read.
           ''' </summary>
           Public ReadOnly Property Agrupador_pla() As WhereParameter
               Get
                   If _Agrupador_pla_W Is Nothing Then
                       _Agrupador_pla_W = TearOff.Agrupador_pla
                   End If
                   Return _Agrupador_pla_W
               End Get
           End Property

           ''' <summary>
           ''' Totalizador_pla filter. It follows the same first-read registration and is cleared by
           ''' WhereClauseReset like all the others.
           ''' </summary>
           Public ReadOnly Property Totalizador_pla() As WhereParameter
               Get
                   If _Totalizador_pla_W Is Nothing Then
                       _Totalizador_pla_W = TearOff.Totalizador_pla
                   End If
                   Return _Totalizador_pla_W
               End Get
           End Property

           ''' <summary>
           ''' NumGe_pla filter, lazily built through TearOff and then reused.
           ''' </summary>
           Public ReadOnly Property NumGe_pla() As WhereParameter
               Get
                   If _NumGe_pla_W Is Nothing Then
                       _NumGe_pla_W = TearOff.NumGe_pla
                   End If
                   Return _NumGe_pla_W
               End Get
           End Property

           ''' <summary>
           ''' Num_pla filter. Its cache field is distinct from NumGe_pla's, so reading one never
           ''' registers the other.
           ''' </summary>
           Public ReadOnly Property Num_pla() As WhereParameter
               Get
                   If _Num_pla_W Is Nothing Then
                       _Num_pla_W = TearOff.Num_pla
                   End If
                   Return _Num_pla_W
               End Get
           End Property

           ''' <summary>
           ''' Predecessoras_pla filter, the last cached where handle here. Its field is cleared
           ''' along with all the others in WhereClauseReset.
           ''' </summary>
           Public ReadOnly Property Predecessoras_pla() As WhereParameter
               Get
                   If _Predecessoras_pla_W Is Nothing Then
                       _Predecessoras_pla_W = TearOff.Predecessoras_pla
                   End If
                   Return _Predecessoras_pla_W
               End Get
           End Property

           ''' <summary>
           ''' Clears every cached where handle, then asks the entity's query to flush its where
           ''' parameters. Clearing the fields is what lets the next property read pass through
           ''' TearOff again. If a field kept its old object, the property would return that object
           ''' without registering it a second time.
           ''' </summary>
           Public Sub WhereClauseReset()

               ' The list names all thirty-two columns, from Empresa_pla to Predecessoras_pla. A
               ' column added to the where properties needs its field added here too, or its
               ' cached handle survives the reset.
               _Empresa_pla_W = Nothing
               _Obra_pla_W = Nothing
               _NumOrca_pla_W = Nothing
               _Serv_pla_W = Nothing
               _Item_pla_W = Nothing
               _Descr_pla_W = Nothing
               _Unid_pla_W = Nothing
               _ProdEq_pla_W = Nothing
               _Custo_pla_W = Nothing
               _Qdade_pla_W = Nothing
               _Dini_pla_W = Nothing
               _Dfim_pla_W = Nothing
               _BDI_pla_W = Nothing
               _CustoPorcent_pla_W = Nothing
               _CustoUnitMao_pla_W = Nothing
               _CustoUnitEquip_pla_W = Nothing
               _CustoUnitMat_pla_W = Nothing
               _CustoUnitServ_pla_W = Nothing
               _CustoUnit_pla_W = Nothing
               _CustoTot_pla_W = Nothing
               _CustoUnitTrans_pla_W = Nothing
               _CivilPes_pla_W = Nothing
               _Anexos_pla_W = Nothing
               _DescrDetalhe_pla_W = Nothing
               ' These last eight fields back the cached properties defined above in this file.
               ' The earlier twenty-four back properties of the same partial clause.
               _CodCateg_pla_W = Nothing
               _ItemQtdeUnid_pla_W = Nothing
               _ItemPai_pla_W = Nothing
               _Agrupador_pla_W = Nothing
               _Totalizador_pla_W = Nothing
               _NumGe_pla_W = Nothing
               _Num_pla_W = Nothing
               _Predecessoras_pla_W = Nothing
               ' Uses the clause's entity, so the flush acts on the same Query that every
               ' TearOffWhereParameter property adds to.
               Me._entity.Query.FlushWhereParameters()

           End Sub

           ''' <summary>
           ''' Uncached factory behind the WhereClause properties, kept hidden from COM callers.
           ''' Every property read creates a new WhereParameter and adds it to the entity's query.
           ''' Reading the same property several times therefore adds the same kind of Equal
           ''' condition several times.
           ''' </summary>
           <System.Runtime.InteropServices.ComVisible(false)> Public Class TearOffWhereParameter

               ''' <summary>
               ''' Keeps the owning clause, through which each property reaches the clause's entity,
               ''' its Query and its QuerySource.
               ''' </summary>
               Public Sub New(ByVal clause As WhereClause)
                   Me._clause = clause
               End Sub

               ''' <summary>
               ''' Builds an Equal comparison on Empresa_pla with the matching Parameters member and
               ''' registers it on the entity's query with QuerySource. It then returns the object,
               ''' so the caller receives it already registered.
               ''' </summary>
               Public ReadOnly Property Empresa_pla() As WhereParameter
                   Get
                       ' The column name is a literal string, separate from the property name.
                       ' Renaming the property does not change which column the condition names.
                       Dim where As WhereParameter = New WhereParameter("Empresa_pla", Parameters.Empresa_pla, WhereParameter.Operand.Equal)
                       ' Registration goes to the query of the clause's entity rather than to
                       ' anything held by this object. All tear-offs built for one clause
                       ' therefore add to one query.
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' Obra_pla condition: new object, Equal operand, registered on every read.
               ''' </summary>
               Public ReadOnly Property Obra_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("Obra_pla", Parameters.Obra_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' NumOrca_pla condition, built and registered on each read like Empresa_pla.
               ''' </summary>
               Public ReadOnly Property NumOrca_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("NumOrca_pla", Parameters.NumOrca_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' Serv_pla condition. Each read adds another registered entry.
               ''' </summary>
               Public ReadOnly Property Serv_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("Serv_pla", Parameters.Serv_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' Item_pla condition, paired with Parameters.Item_pla.
               ''' </summary>
               Public ReadOnly Property Item_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("Item_pla", Parameters.Item_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' Descr_pla condition, created with the Equal operand like every other property in
               ''' this class.
               ''' </summary>
               Public ReadOnly Property Descr_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("Descr_pla", Parameters.Descr_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' Unid_pla condition, built fresh and registered before it is returned.
               ''' </summary>
               Public ReadOnly Property Unid_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("Unid_pla", Parameters.Unid_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' ProdEq_pla condition, paired with Parameters.ProdEq_pla.
               ''' </summary>
               Public ReadOnly Property ProdEq_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("ProdEq_pla", Parameters.ProdEq_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' Custo_pla condition. The column string, the Parameters member and the property
               ''' share one name here, and the same holds for every property in this class.
               ''' </summary>
               Public ReadOnly Property Custo_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("Custo_pla", Parameters.Custo_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' Qdade_pla condition, registered on each read.
               ''' </summary>
               Public ReadOnly Property Qdade_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("Qdade_pla", Parameters.Qdade_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' Dini_pla condition, built with Equal like the others.
               ''' </summary>
               Public ReadOnly Property Dini_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("Dini_pla", Parameters.Dini_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' Dfim_pla condition, paired with Parameters.Dfim_pla.
               ''' </summary>
               Public ReadOnly Property Dfim_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("Dfim_pla", Parameters.Dfim_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' BDI_pla condition, registered with the entity's QuerySource on each read.
               ''' </summary>
               Public ReadOnly Property BDI_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("BDI_pla", Parameters.BDI_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' CustoPorcent_pla condition, new on each read.
               ''' </summary>
               Public ReadOnly Property CustoPorcent_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("CustoPorcent_pla", Parameters.CustoPorcent_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' CustoUnitMao_pla condition, paired with Parameters.CustoUnitMao_pla.
               ''' </summary>
               Public ReadOnly Property CustoUnitMao_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("CustoUnitMao_pla", Parameters.CustoUnitMao_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' CustoUnitEquip_pla condition, registered before being returned.
               ''' </summary>
               Public ReadOnly Property CustoUnitEquip_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("CustoUnitEquip_pla", Parameters.CustoUnitEquip_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' CustoUnitMat_pla condition, built with Equal.
               ''' </summary>
               Public ReadOnly Property CustoUnitMat_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("CustoUnitMat_pla", Parameters.CustoUnitMat_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' CustoUnitServ_pla condition. Each read adds one more query entry.
               ''' </summary>
               Public ReadOnly Property CustoUnitServ_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("CustoUnitServ_pla", Parameters.CustoUnitServ_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' CustoUnit_pla condition, distinct from the per-component unit costs above.
               ''' </summary>
               Public ReadOnly Property CustoUnit_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("CustoUnit_pla", Parameters.CustoUnit_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' CustoTot_pla condition, paired with Parameters.CustoTot_pla.
               ''' </summary>
               Public ReadOnly Property CustoTot_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("CustoTot_pla", Parameters.CustoTot_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' CustoUnitTrans_pla condition, registered on each read.
               ''' </summary>
               Public ReadOnly Property CustoUnitTrans_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("CustoUnitTrans_pla", Parameters.CustoUnitTrans_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' CivilPes_pla condition, built fresh each time.
               ''' </summary>
               Public ReadOnly Property CivilPes_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("CivilPes_pla", Parameters.CivilPes_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' Anexos_pla condition, paired with Parameters.Anexos_pla.
               ''' </summary>
               Public ReadOnly Property Anexos_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("Anexos_pla", Parameters.Anexos_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' DescrDetalhe_pla condition, created with Equal and registered.
               ''' </summary>
               Public ReadOnly Property DescrDetalhe_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("DescrDetalhe_pla", Parameters.DescrDetalhe_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' CodCateg_pla condition, which WhereClause.CodCateg_pla reads once and caches.
               ''' </summary>
               Public ReadOnly Property CodCateg_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("CodCateg_pla", Parameters.CodCateg_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' ItemQtdeUnid_pla condition, which backs the cached WhereClause property of the
               ''' same name.
               ''' </summary>
               Public ReadOnly Property ItemQtdeUnid_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("ItemQtdeUnid_pla", Parameters.ItemQtdeUnid_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' ItemPai_pla condition, which backs WhereClause.ItemPai_pla.
               ''' </summary>
               Public ReadOnly Property ItemPai_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("ItemPai_pla", Parameters.ItemPai_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' Agrupador_pla condition, registered on each read.
               ''' </summary>
               Public ReadOnly Property Agrupador_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("Agrupador_pla", Parameters.Agrupador_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' Totalizador_pla condition, which backs the cached clause property.
               ''' </summary>
               Public ReadOnly Property Totalizador_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("Totalizador_pla", Parameters.Totalizador_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' NumGe_pla condition, paired with Parameters.NumGe_pla.
               ''' </summary>
               Public ReadOnly Property NumGe_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("NumGe_pla", Parameters.NumGe_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' Num_pla condition, built fresh and registered.
               ''' </summary>
               Public ReadOnly Property Num_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("Num_pla", Parameters.Num_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' Predecessoras_pla condition, the last column this tear-off exposes.
               ''' </summary>
               Public ReadOnly Property Predecessoras_pla() As WhereParameter
                   Get
                       Dim where As WhereParameter = New WhereParameter("Predecessoras_pla", Parameters.Predecessoras_pla, WhereParameter.Operand.Equal)
                       Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                       Return where
                   End Get
               End Property

               ''' <summary>
               ''' Set once in the constructor and never replaced, so a tear-off stays tied to the
               ''' clause that created it.
               ''' </summary>
               Private _clause As WhereClause
           End Class

       End Class

       <System.Runtime.InteropServices.ComVisible(false)> Partial Public Class AggregateClause

           ''' <summary>
           ''' Stores the entity whose aggregate handles this clause serves. TearOff is not built
           ''' here but on its first read.
           ''' </summary>
           Public Sub New(ByVal entity As BusinessEntity)
               Me._entity = entity
           End Sub

           ''' <summary>
           ''' Creates the TearOffAggregateParameter on first read, passing this clause, and reuses
           ''' it afterwards. Every cached property below therefore draws from the same tear-off
           ''' instance.
           ''' </summary>
           Public ReadOnly Property TearOff As TearOffAggregateParameter
               Get
                   ' Nothing only before the first read, since no code here assigns the field
                   ' again once it is set.
                   If _tearOff Is Nothing Then
                       _tearOff = New TearOffAggregateParameter(Me)
                   End If

                   Return _tearOff
               End Get
           End Property

           ''' <summary>
           ''' Empresa_pla aggregate handle. The first read takes it from TearOff and stores it in
           ''' _Empresa_pla_W, and every later read returns that stored object.
           ''' </summary>
           Public ReadOnly Property Empresa_pla() As AggregateParameter
               Get
                   ' The field is tested rather than TearOff, so a handle is requested from the
                   ' tear-off at most once per column.
                   If _Empresa_pla_W Is Nothing Then
                       _Empresa_pla_W = TearOff.Empresa_pla
                   End If
                   Return _Empresa_pla_W
               End Get
           End Property

           ''' <summary>
           ''' Obra_pla aggregate handle, cached after the first read.
           ''' </summary>
           Public ReadOnly Property Obra_pla() As AggregateParameter
               Get
                   If _Obra_pla_W Is Nothing Then
                       _Obra_pla_W = TearOff.Obra_pla
                   End If
                   Return _Obra_pla_W
               End Get
           End Property

           ''' <summary>
           ''' NumOrca_pla aggregate handle, taken from TearOff once.
           ''' </summary>
           Public ReadOnly Property NumOrca_pla() As AggregateParameter
               Get
                   If _NumOrca_pla_W Is Nothing Then
                       _NumOrca_pla_W = TearOff.NumOrca_pla
                   End If
                   Return _NumOrca_pla_W
               End Get
           End Property

           ''' <summary>
           ''' Serv_pla aggregate handle, same lazy cache.
           ''' </summary>
           Public ReadOnly Property Serv_pla() As AggregateParameter
               Get
                   If _Serv_pla_W Is Nothing Then
                       _Serv_pla_W = TearOff.Serv_pla
                   End If
                   Return _Serv_pla_W
               End Get
           End Property

           ''' <summary>
           ''' Item_pla aggregate handle, stored in _Item_pla_W.
           ''' </summary>
           Public ReadOnly Property Item_pla() As AggregateParameter
               Get
                   If _Item_pla_W Is Nothing Then
                       _Item_pla_W = TearOff.Item_pla
                   End If
                   Return _Item_pla_W
               End Get
           End Property

           ''' <summary>
           ''' Descr_pla aggregate handle.
           ''' </summary>
           Public ReadOnly Property Descr_pla() As AggregateParameter
               Get
                   If _Descr_pla_W Is Nothing Then
                       _Descr_pla_W = TearOff.Descr_pla
                   End If
                   Return _Descr_pla_W
               End Get
           End Property

           ''' <summary>
           ''' Unid_pla aggregate handle, cached after first use.
           ''' </summary>
           Public ReadOnly Property Unid_pla() As AggregateParameter
               Get
                   If _Unid_pla_W Is Nothing Then
                       _Unid_pla_W = TearOff.Unid_pla
                   End If
                   Return _Unid_pla_W
               End Get
           End Property

           ''' <summary>
           ''' ProdEq_pla aggregate handle.
           ''' </summary>
           Public ReadOnly Property ProdEq_pla() As AggregateParameter
               Get
                   If _ProdEq_pla_W Is Nothing Then
                       _ProdEq_pla_W = TearOff.ProdEq_pla
                   End If
                   Return _ProdEq_pla_W
               End Get
           End Property

           ''' <summary>
           ''' Custo_pla aggregate handle, reused on every read after the first.
           ''' </summary>
           Public ReadOnly Property Custo_pla() As AggregateParameter
               Get
                   If _Custo_pla_W Is Nothing Then
                       _Custo_pla_W = TearOff.Custo_pla
                   End If
                   Return _Custo_pla_W
               End Get
           End Property

           ''' <summary>
           ''' Qdade_pla aggregate handle.
           ''' </summary>
           Public ReadOnly Property Qdade_pla() As AggregateParameter
               Get
                   If _Qdade_pla_W Is Nothing Then
                       _Qdade_pla_W = TearOff.Qdade_pla
                   End If
                   Return _Qdade_pla_W
               End Get
           End Property

           ''' <summary>
           ''' Dini_pla aggregate handle, held in _Dini_pla_W.
           ''' </summary>
           Public ReadOnly Property Dini_pla() As AggregateParameter
               Get
                   If _Dini_pla_W Is Nothing Then
                       _Dini_pla_W = TearOff.Dini_pla
                   End If
                   Return _Dini_pla_W
               End Get
           End Property

           ''' <summary>
           ''' Dfim_pla aggregate handle.
           ''' </summary>
           Public ReadOnly Property Dfim_pla() As AggregateParameter
               Get
                   If _Dfim_pla_W Is Nothing Then
                       _Dfim_pla_W = TearOff.Dfim_pla
                   End If
                   Return _Dfim_pla_W
               End Get
           End Property

           ''' <summary>
           ''' BDI_pla aggregate handle, cached after the first read.
           ''' </summary>
           Public ReadOnly Property BDI_pla() As AggregateParameter
               Get
                   If _BDI_pla_W Is Nothing Then
                       _BDI_pla_W = TearOff.BDI_pla
                   End If
                   Return _BDI_pla_W
               End Get
           End Property

           ''' <summary>
           ''' CustoPorcent_pla aggregate handle.
           ''' </summary>
           Public ReadOnly Property CustoPorcent_pla() As AggregateParameter
               Get
                   If _CustoPorcent_pla_W Is Nothing Then
                       _CustoPorcent_pla_W = TearOff.CustoPorcent_pla
                   End If
                   Return _CustoPorcent_pla_W
               End Get
           End Property

           ''' <summary>
           ''' CustoUnitMao_pla aggregate handle, taken from TearOff once.
           ''' </summary>
           Public ReadOnly Property CustoUnitMao_pla() As AggregateParameter
               Get
                   If _CustoUnitMao_pla_W Is Nothing Then
                       _CustoUnitMao_pla_W = TearOff.CustoUnitMao_pla
                   End If
                   Return _CustoUnitMao_pla_W
               End Get
           End Property

           ''' <summary>
           ''' CustoUnitEquip_pla aggregate handle.
           ''' </summary>
           Public ReadOnly Property CustoUnitEquip_pla() As AggregateParameter
               Get
                   If _CustoUnitEquip_pla_W Is Nothing Then
                       _CustoUnitEquip_pla_W = TearOff.CustoUnitEquip_pla
                   End If
                   Return _CustoUnitEquip_pla_W
               End Get
           End Property

           ''' <summary>
           ''' CustoUnitMat_pla aggregate handle, stored on first read.
           ''' </summary>
           Public ReadOnly Property CustoUnitMat_pla() As AggregateParameter
               Get
                   If _CustoUnitMat_pla_W Is Nothing Then
                       _CustoUnitMat_pla_W = TearOff.CustoUnitMat_pla
                   End If
                   Return _CustoUnitMat_pla_W
               End Get
           End Property

           ''' <summary>
           ''' CustoUnitServ_pla aggregate handle.
           ''' </summary>
           Public ReadOnly Property CustoUnitServ_pla() As AggregateParameter
               Get
                   If _CustoUnitServ_pla_W Is Nothing Then
                       _CustoUnitServ_pla_W = TearOff.CustoUnitServ_pla
                   End If
                   Return _CustoUnitServ_pla_W
               End Get
           End Property

           ''' <summary>
           ''' CustoUnit_pla aggregate handle, cached in its own field.
           ''' </summary>
           Public ReadOnly Property CustoUnit_pla() As AggregateParameter
               Get
                   If _CustoUnit_pla_W Is Nothing Then
                       _CustoUnit_pla_W = TearOff.CustoUnit_pla
                   End If
                   Return _CustoUnit_pla_W
               End Get
           End Property

           ''' <summary>
           ''' CustoTot_pla aggregate handle.
           ''' </summary>
           Public ReadOnly Property CustoTot_pla() As AggregateParameter
               Get
                   If _CustoTot_pla_W Is Nothing Then
                       _CustoTot_pla_W = TearOff.CustoTot_pla
                   End If
                   Return _CustoTot_pla_W
               End Get
           End Property

           ''' <summary>
           ''' CustoUnitTrans_pla aggregate handle, reused after the first read.
           ''' </summary>
           Public ReadOnly Property CustoUnitTrans_pla() As AggregateParameter
               Get
                   If _CustoUnitTrans_pla_W Is Nothing Then
                       _CustoUnitTrans_pla_W = TearOff.CustoUnitTrans_pla
                   End If
                   Return _CustoUnitTrans_pla_W
               End Get
           End Property

           ''' <summary>
           ''' CivilPes_pla aggregate handle.
           ''' </summary>
           Public ReadOnly Property CivilPes_pla() As AggregateParameter
               Get
                   If _CivilPes_pla_W Is Nothing Then
                       _CivilPes_pla_W = TearOff.CivilPes_pla
                   End If
                   Return _CivilPes_pla_W
               End Get
           End Property

           ''' <summary>
           ''' Anexos_pla aggregate handle, cached after first use.
           ''' </summary>
           Public ReadOnly Property Anexos_pla() As AggregateParameter
               Get
                   If _Anexos_pla_W Is Nothing Then
                       _Anexos_pla_W = TearOff.Anexos_pla
                   End If
                   Return _Anexos_pla_W
               End Get
           End Property

           ''' <summary>
           ''' DescrDetalhe_pla aggregate handle.
           ''' </summary>
           Public ReadOnly Property DescrDetalhe_pla() As AggregateParameter
               Get
                   If _DescrDetalhe_pla_W Is Nothing Then
                       _DescrDetalhe_pla_W = TearOff.DescrDetalhe_pla
                   End If
                   Return _DescrDetalhe_pla_W
               End Get
           End Property

           ''' <summary>
           ''' CodCateg_pla aggregate handle, cached like the rest.
           ''' </summary>
           Public ReadOnly Property CodCateg_pla() As AggregateParameter
               Get
                   If _CodCateg_pla_W Is Nothing Then
                       _CodCateg_pla_W = TearOff.CodCateg_pla
                   End If
                   Return _CodCateg_pla_W
               End Get
           End Property

           ''' <summary>
           ''' ItemQtdeUnid_pla aggregate handle.
           ''' </summary>
           Public ReadOnly Property ItemQtdeUnid_pla() As AggregateParameter
               Get
                   If _ItemQtdeUnid_pla_W Is Nothing Then
                       _ItemQtdeUnid_pla_W = TearOff.ItemQtdeUnid_pla
                   End If
                   Return _ItemQtdeUnid_pla_W
               End Get
           End Property

           ''' <summary>
           ''' ItemPai_pla aggregate handle, taken from TearOff once.
           ''' </summary>
           Public ReadOnly Property ItemPai_pla() As AggregateParameter
               Get
                   If _ItemPai_pla_W Is Nothing Then
                       _ItemPai_pla_W = TearOff.ItemPai_pla
                   End If
                   Return _ItemPai_pla_W
               End Get
           End Property

           ''' <summary>
           ''' Agrupador_pla aggregate handle.
           ''' </summary>
           Public ReadOnly Property Agrupador_pla() As AggregateParameter
               Get
                   If _Agrupador_pla_W Is Nothing Then
                       _Agrupador_pla_W = TearOff.Agrupador_pla
                   End If
                   Return _Agrupador_pla_W
               End Get
           End Property

           ''' <summary>
           ''' Totalizador_pla aggregate handle, the last cached aggregate property in this file.
           ''' </summary>
           Public ReadOnly Property Totalizador_pla() As AggregateParameter
               Get
                   If _Totalizador_pla_W Is Nothing Then
                       _Totalizador_pla_W = TearOff.Totalizador_pla
                   End If
                   Return _Totalizador_pla_W
               End Get
           End Property

           ''' <summary>
           ''' One cache field per column, Nothing until the matching property is first read. Each
           ''' field holds a single handle from then on.
           ''' </summary>
           Private _Empresa_pla_W As AggregateParameter = Nothing
           Private _Obra_pla_W As AggregateParameter = Nothing
           Private _NumOrca_pla_W As AggregateParameter = Nothing
           Private _Serv_pla_W As AggregateParameter = Nothing
           Private _Item_pla_W As AggregateParameter = Nothing
           Private _Descr_pla_W As AggregateParameter = Nothing
           Private _Unid_pla_W As AggregateParameter = Nothing
           Private _ProdEq_pla_W As AggregateParameter = Nothing
           Private _Custo_pla_W As AggregateParameter = Nothing
           Private _Qdade_pla_W As AggregateParameter = Nothing
           Private _Dini_pla_W As AggregateParameter = Nothing
           Private _Dfim_pla_W As AggregateParameter = Nothing
           Private _BDI_pla_W As AggregateParameter = Nothing
           Private _CustoPorcent_pla_W As AggregateParameter = Nothing
           Private _CustoUnitMao_pla_W As AggregateParameter = Nothing
           Private _CustoUnitEquip_pla_W As AggregateParameter = Nothing
           Private _CustoUnitMat_pla_W As AggregateParameter = Nothing
           Private _CustoUnitServ_pla_W As AggregateParameter = Nothing
           Private _CustoUnit_pla_W As AggregateParameter = Nothing
           Private _CustoTot_pla_W As AggregateParameter = Nothing
           Private _CustoUnitTrans_pla_W As AggregateParameter = Nothing
           Private _CivilPes_pla_W As AggregateParameter = Nothing
           Private _Anexos_pla_W As AggregateParameter = Nothing
           Private _DescrDetalhe_pla_W As AggregateParameter = Nothing
           Private _CodCateg_pla_W As AggregateParameter = Nothing
           Private _ItemQtdeUnid_pla_W As AggregateParameter = Nothing
           Private _ItemPai_pla_W As AggregateParameter = Nothing
           Private _Agrupador_pla_W As AggregateParameter = Nothing
           Private _Totalizador_pla_W As AggregateParameter = Nothing
           ''' <summary>
           ''' These three fields are declared alongside the others and start as Nothing like every
           ''' other cache field.
           ''' </summary>
           Private _NumGe_pla_W As AggregateParameter = Nothing
           Private _Num_pla_W As AggregateParameter = Nothing
           Private _Predecessoras_pla_W As AggregateParameter = Nothing

           ''' <summary>
           ''' The entity supplied to the constructor. It is never reassigned here.
           ''' </summary>
           Private _entity As BusinessEntity
           ''' <summary>
           ''' The shared tear-off, created on the first read of TearOff and held for the life of
           ''' the clause.
           ''' </summary>
           Private _tearOff As TearOffAggregateParameter

       End Class

End Class

#End If
