' Builds query filters and aggregate handles for the _ItensCotServ_temp entity, one per column. In
' the where tear-off, each property read constructs an equality WhereParameter from a column-name
' string and the matching Parameters member, passes it to the entity's Query together with its
' QuerySource, and returns it. Conditions therefore pile up on the shared query in the order the
' properties are read. The aggregate clause keeps the entity it was constructed with and creates
' one TearOffAggregateParameter for itself when first needed. Each aggregate property asks that
' tear-off once and then returns the object it cached.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ItensCotServ_temp
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
        Partial Public class TearOffWhereParameter

#Region "WhereParameter TearOff's"
            ''' <summary>
            ''' Reading any property in this block adds a condition to the query. Each read
            ''' builds a new equality condition on the column and appends it to the entity's
            ''' query. Reading Qtde_ServTemp twice leaves two conditions. Keep the returned
            ''' WhereParameter in a variable instead of reading the property again. A debugger
            ''' watch on these properties evaluates the getter, so it adds conditions too.
            ''' </summary>
            Public ReadOnly Property Qtde_ServTemp() As WhereParameter
                Get
                    ' The column name string and the Parameters member are paired by hand. If
                    ' one is renamed without the other, the condition names one column and
                    ' carries another column's parameter. The operand is always Equal at
                    ' creation.
                    Dim where As WhereParameter = New WhereParameter("Qtde_ServTemp", Parameters.Qtde_ServTemp, WhereParameter.Operand.Equal)
                    ' The condition is registered before it is returned. It stays part of the
                    ' query even if the caller ignores the returned object.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' Same pattern as Qtde_ServTemp: each read appends one more equality condition.
            ''' </summary>
            Public ReadOnly Property QtdeCot_ServTemp() As WhereParameter
                Get
                    ' Qtde_ServTemp and QtdeCot_ServTemp are separate columns. Reading Qtde first
                    ' and QtdeCot second leaves two conditions in that order, one on each column.
                    Dim where As WhereParameter = New WhereParameter("QtdeCot_ServTemp", Parameters.QtdeCot_ServTemp, WhereParameter.Operand.Equal)
                    ' The getter reaches the query through _clause._entity on every read. The
                    ' tear-off needs its clause, and that clause needs its entity, set before any
                    ' property here is read. If either is Nothing, this line throws instead of
                    ' adding a condition.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' A second read would not hand this object back. It would create and register
                    ' another one.
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' Testing two stage values by reading Estagio_ServTemp twice gives two Equal
            ''' conditions on the same column, not one condition holding both values.
            ''' </summary>
            Public ReadOnly Property Estagio_ServTemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Estagio_ServTemp", Parameters.Estagio_ServTemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' Reading Confirmado_ServTemp and QuemConf_ServTemp in one query builds two
            ''' independent conditions. No getter here looks at conditions already on the query, so
            ''' duplicates or contradictory conditions are not prevented.
            ''' </summary>
            Public ReadOnly Property Confirmado_ServTemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Confirmado_ServTemp", Parameters.Confirmado_ServTemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' The column string must stay exactly "QuemConf_ServTemp". Nothing in this getter
            ''' compares it with the Parameters member, so a mismatch compiles without complaint.
            ''' </summary>
            Public ReadOnly Property QuemConf_ServTemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QuemConf_ServTemp", Parameters.QuemConf_ServTemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' The WhereParameter constructor gets three arguments here: the column name, the
            ''' parameter object and the operand. This getter passes no comparison value.
            ''' </summary>
            Public ReadOnly Property PrecoOrc_ServTemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PrecoOrc_ServTemp", Parameters.PrecoOrc_ServTemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' DataConf_ServTemp gets the same Equal condition as text or numeric columns. The
            ''' getter does nothing specific to the column's type.
            ''' </summary>
            Public ReadOnly Property DataConf_ServTemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataConf_ServTemp", Parameters.DataConf_ServTemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' Each getter stands alone, so adding or removing one, such as Obs_ServTemp, does not
            ''' touch the others. A new entry needs its column string and its Parameters member
            ''' added together.
            ''' </summary>
            Public ReadOnly Property Obs_ServTemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Obs_ServTemp", Parameters.Obs_ServTemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' Cotada_ServTemp and the aggregate Cotacao_ServTemp are different columns despite the
            ''' similar names. Both the string and the Parameters member here must name Cotada.
            ''' </summary>
            Public ReadOnly Property Cotada_ServTemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Cotada_ServTemp", Parameters.Cotada_ServTemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' Data_ServTemp, DataConf_ServTemp, DataAlt_ServTemp and DataDel_Servtemp are four
            ''' distinct columns. Filtering on two of them takes two reads and adds two conditions.
            ''' </summary>
            Public ReadOnly Property Data_ServTemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Data_ServTemp", Parameters.Data_ServTemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' QuemAlt_ServTemp is built the same way as QuemConf_ServTemp but from a different
            ''' column string. A condition on one does not restrict the other.
            ''' </summary>
            Public ReadOnly Property QuemAlt_ServTemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QuemAlt_ServTemp", Parameters.QuemAlt_ServTemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataAlt_ServTemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataAlt_ServTemp", Parameters.DataAlt_ServTemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Origem_ServTemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Origem_ServTemp", Parameters.Origem_ServTemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' To filter on both NumOrca_ServTemp and ItemOrca_ServTemp, read each once. The two
            ''' reads add two conditions, in the order they were read.
            ''' </summary>
            Public ReadOnly Property NumOrca_ServTemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumOrca_ServTemp", Parameters.NumOrca_ServTemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property ItemOrca_ServTemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ItemOrca_ServTemp", Parameters.ItemOrca_ServTemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' ItemPl_ServTemp, MesPl_ServTemp, ProdPl_ServTemp and ContratoPl_ServTemp share the
            ''' Pl part of their names, but each has its own getter and its own Parameters member.
            ''' None of them depends on another.
            ''' </summary>
            Public ReadOnly Property ItemPl_ServTemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ItemPl_ServTemp", Parameters.ItemPl_ServTemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property MesPl_ServTemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("MesPl_ServTemp", Parameters.MesPl_ServTemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property ProdPl_ServTemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ProdPl_ServTemp", Parameters.ProdPl_ServTemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' ContratoPl_ServTemp is a different column from Contrato_ServTemp further down. A
            ''' condition on one does not restrict the other.
            ''' </summary>
            Public ReadOnly Property ContratoPl_ServTemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ContratoPl_ServTemp", Parameters.ContratoPl_ServTemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' ItemPed_ServTemp is the last entry spelled with an uppercase T before the
            ''' lowercase-t group that follows.
            ''' </summary>
            Public ReadOnly Property ItemPed_ServTemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ItemPed_ServTemp", Parameters.ItemPed_ServTemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' From here the names end in "_Servtemp" with a lowercase t. The string and the
            ''' Parameters member use that same spelling, so keep it when editing these entries.
            ''' </summary>
            Public ReadOnly Property UsrDel_Servtemp() As WhereParameter
                Get
                    ' VB resolves Parameters.UsrDel_Servtemp without regard to case, so the
                    ' compiler would not catch a casing change in the member reference. The
                    ' string, however, is passed as written, so its casing is what reaches
                    ' WhereParameter.
                    Dim where As WhereParameter = New WhereParameter("UsrDel_Servtemp", Parameters.UsrDel_Servtemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataDel_Servtemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataDel_Servtemp", Parameters.DataDel_Servtemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' Reading Excluido_Servtemp once per query gives one condition. Each further read adds
            ''' another condition on the same column.
            ''' </summary>
            Public ReadOnly Property Excluido_Servtemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Excluido_Servtemp", Parameters.Excluido_Servtemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' Cap_ServTemp goes back to the uppercase-T spelling in its string, its member
            ''' reference and its property name.
            ''' </summary>
            Public ReadOnly Property Cap_ServTemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Cap_ServTemp", Parameters.Cap_ServTemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' Anexos_ServTemp and Anexo_ServTemp differ only by the trailing s. Each property is
            ''' paired with its own string, so check both spellings when editing either one.
            ''' </summary>
            Public ReadOnly Property Anexos_ServTemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Anexos_ServTemp", Parameters.Anexos_ServTemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Anexo_ServTemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Anexo_ServTemp", Parameters.Anexo_ServTemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Contrato_ServTemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Contrato_ServTemp", Parameters.Contrato_ServTemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' NumAditivo_ServTemp and Contrato_ServTemp are read independently. Neither getter
            ''' touches the other, so filtering on both takes two reads.
            ''' </summary>
            Public ReadOnly Property NumAditivo_ServTemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumAditivo_ServTemp", Parameters.NumAditivo_ServTemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' DtInicio_ServTemp and DtInicioOrig_ServTemp are separate columns. A condition on one
            ''' never reads the other, so each needs its own read.
            ''' </summary>
            Public ReadOnly Property DtInicio_ServTemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DtInicio_ServTemp", Parameters.DtInicio_ServTemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property DtInicioOrig_ServTemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DtInicioOrig_ServTemp", Parameters.DtInicioOrig_ServTemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CategMovFin_ServTemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CategMovFin_ServTemp", Parameters.CategMovFin_ServTemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Especificacao_ServTemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Especificacao_ServTemp", Parameters.Especificacao_ServTemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' TipoFrete_ServTemp is the final where entry in this block. A column added after it
            ''' needs the same three parts: the string, the Parameters member and the
            ''' AddWhereParemeter call.
            ''' </summary>
            Public ReadOnly Property TipoFrete_ServTemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoFrete_ServTemp", Parameters.TipoFrete_ServTemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

#End Region

        End Class

#End Region

    End Class

#End Region

#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class AggregateClause

        ''' <summary>
        ''' Stores the owning entity as given. Nothing is not rejected here.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Only the entity is kept here. The tear-off and every cache slot are left as Nothing
            ' until the first property read.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is shared by every aggregate property of this clause. It is created
        ''' once, on first use, and receives Me so it can reach this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' Lazy creation: a clause whose aggregate properties are never read never
                ' builds a tear-off.
                If _tearOff Is Nothing Then
                    ' Passing Me lets the tear-off reach this clause. It is created once per
                    ' clause, so two AggregateClause objects on the same entity each get their own
                    ' tear-off.
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                ' Later reads return this same tear-off, so every aggregate property of the clause
                ' asks one shared object.
                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' One cache slot per column, all starting as Nothing. A slot is filled the first time
        ''' its property is read and is never cleared, so the cache lasts as long as this
        ''' clause.
        ''' </summary>
        Private _Empresa_ServTemp_W As AggregateParameter = Nothing
        Private _Obra_ServTemp_W As AggregateParameter = Nothing
        Private _NumPedido_ServTemp_W As AggregateParameter = Nothing
        Private _Serv_ServTemp_W As AggregateParameter = Nothing
        Private _Cotacao_ServTemp_W As AggregateParameter = Nothing
        Private _Unid_ServTemp_W As AggregateParameter = Nothing
        Private _Qtde_ServTemp_W As AggregateParameter = Nothing
        Private _QtdeCot_ServTemp_W As AggregateParameter = Nothing
        Private _Estagio_ServTemp_W As AggregateParameter = Nothing
        Private _Confirmado_ServTemp_W As AggregateParameter = Nothing
        Private _QuemConf_ServTemp_W As AggregateParameter = Nothing
        Private _PrecoOrc_ServTemp_W As AggregateParameter = Nothing
        Private _DataConf_ServTemp_W As AggregateParameter = Nothing
        Private _Obs_ServTemp_W As AggregateParameter = Nothing
        Private _Cotada_ServTemp_W As AggregateParameter = Nothing
        Private _Data_ServTemp_W As AggregateParameter = Nothing
        Private _QuemAlt_ServTemp_W As AggregateParameter = Nothing
        Private _DataAlt_ServTemp_W As AggregateParameter = Nothing
        Private _Origem_ServTemp_W As AggregateParameter = Nothing
        Private _NumOrca_ServTemp_W As AggregateParameter = Nothing
        Private _ItemOrca_ServTemp_W As AggregateParameter = Nothing
        Private _ItemPl_ServTemp_W As AggregateParameter = Nothing
        Private _MesPl_ServTemp_W As AggregateParameter = Nothing
        Private _ProdPl_ServTemp_W As AggregateParameter = Nothing
        Private _ContratoPl_ServTemp_W As AggregateParameter = Nothing
        Private _ItemPed_ServTemp_W As AggregateParameter = Nothing
        ''' <summary>
        ''' _UsrDel_Servtemp_W through _Excluido_Servtemp_W keep the lowercase t, so each field
        ''' matches its property and its tear-off member.
        ''' </summary>
        Private _UsrDel_Servtemp_W As AggregateParameter = Nothing
        Private _DataDel_Servtemp_W As AggregateParameter = Nothing
        Private _Excluido_Servtemp_W As AggregateParameter = Nothing
        ''' <summary>
        ''' _Cap_ServTemp_W returns to the uppercase-T spelling.
        ''' </summary>
        Private _Cap_ServTemp_W As AggregateParameter = Nothing
        ''' <summary>
        ''' _Anexos_ServTemp_W and _Anexo_ServTemp_W differ by one letter, so take care to pair each
        ''' with the right property.
        ''' </summary>
        Private _Anexos_ServTemp_W As AggregateParameter = Nothing
        Private _Anexo_ServTemp_W As AggregateParameter = Nothing
        Private _Contrato_ServTemp_W As AggregateParameter = Nothing
        Private _NumAditivo_ServTemp_W As AggregateParameter = Nothing
        Private _DtInicio_ServTemp_W As AggregateParameter = Nothing
        Private _DtInicioOrig_ServTemp_W As AggregateParameter = Nothing
        Private _CategMovFin_ServTemp_W As AggregateParameter = Nothing
        Private _Especificacao_ServTemp_W As AggregateParameter = Nothing
        Private _TipoFrete_ServTemp_W As AggregateParameter = Nothing

#End Region

        ''' <summary>
        ''' Unlike the where tear-off, aggregate properties cache their result.
        ''' TearOff.Empresa_ServTemp is consulted only on the first read. Later reads return
        ''' that same AggregateParameter, so settings made on it carry over between reads.
        ''' Reading this property three times asks the tear-off once.
        ''' </summary>
        Public ReadOnly Property Empresa_ServTemp() As AggregateParameter
            Get
                ' Only a non-Nothing result is kept. If the tear-off returns Nothing, the next
                ' read asks it again.
                If _Empresa_ServTemp_W Is Nothing Then
                    ' On the first read the slot is Nothing, so TearOff is called; it builds the
                    ' tear-off if it is still Nothing, and the result is stored. On a second read
                    ' both steps are skipped.
                    _Empresa_ServTemp_W = TearOff.Empresa_ServTemp
                End If

                Return _Empresa_ServTemp_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching as Empresa_ServTemp: the first read fills _Obra_ServTemp_W and later
        ''' reads reuse it.
        ''' </summary>
        Public ReadOnly Property Obra_ServTemp() As AggregateParameter
            Get
                ' Reading Obra_ServTemp, then Empresa_ServTemp, then Obra_ServTemp again asks the
                ' tear-off twice in all, once per column. On the third read Obra's slot is already
                ' filled.
                If _Obra_ServTemp_W Is Nothing Then
                    _Obra_ServTemp_W = TearOff.Obra_ServTemp
                End If

                Return _Obra_ServTemp_W
            End Get
        End Property

        ''' <summary>
        ''' Each aggregate property has its own slot, so filling _NumPedido_ServTemp_W leaves every
        ''' other slot Nothing.
        ''' </summary>
        Public ReadOnly Property NumPedido_ServTemp() As AggregateParameter
            Get
                If _NumPedido_ServTemp_W Is Nothing Then
                    _NumPedido_ServTemp_W = TearOff.NumPedido_ServTemp
                End If

                Return _NumPedido_ServTemp_W
            End Get
        End Property

        Public ReadOnly Property Serv_ServTemp() As AggregateParameter
            Get
                If _Serv_ServTemp_W Is Nothing Then
                    _Serv_ServTemp_W = TearOff.Serv_ServTemp
                End If

                Return _Serv_ServTemp_W
            End Get
        End Property

        ''' <summary>
        ''' The first aggregate read of any column is what creates the tear-off, whichever column
        ''' that happens to be.
        ''' </summary>
        Public ReadOnly Property Cotacao_ServTemp() As AggregateParameter
            Get
                If _Cotacao_ServTemp_W Is Nothing Then
                    _Cotacao_ServTemp_W = TearOff.Cotacao_ServTemp
                End If

                Return _Cotacao_ServTemp_W
            End Get
        End Property

        Public ReadOnly Property Unid_ServTemp() As AggregateParameter
            Get
                If _Unid_ServTemp_W Is Nothing Then
                    _Unid_ServTemp_W = TearOff.Unid_ServTemp
                End If

                Return _Unid_ServTemp_W
            End Get
        End Property

        ''' <summary>
        ''' This AggregateParameter is a different object from the WhereParameter of the same
        ''' name in the where tear-off. Changing one does not affect the other.
        ''' </summary>
        Public ReadOnly Property Qtde_ServTemp() As AggregateParameter
            Get
                If _Qtde_ServTemp_W Is Nothing Then
                    _Qtde_ServTemp_W = TearOff.Qtde_ServTemp
                End If

                Return _Qtde_ServTemp_W
            End Get
        End Property

        ''' <summary>
        ''' Qtde_ServTemp and QtdeCot_ServTemp cache in separate slots. Reading one never fills the
        ''' other.
        ''' </summary>
        Public ReadOnly Property QtdeCot_ServTemp() As AggregateParameter
            Get
                If _QtdeCot_ServTemp_W Is Nothing Then
                    _QtdeCot_ServTemp_W = TearOff.QtdeCot_ServTemp
                End If

                Return _QtdeCot_ServTemp_W
            End Get
        End Property

        Public ReadOnly Property Estagio_ServTemp() As AggregateParameter
            Get
                If _Estagio_ServTemp_W Is Nothing Then
                    _Estagio_ServTemp_W = TearOff.Estagio_ServTemp
                End If

                Return _Estagio_ServTemp_W
            End Get
        End Property

        Public ReadOnly Property Confirmado_ServTemp() As AggregateParameter
            Get
                If _Confirmado_ServTemp_W Is Nothing Then
                    _Confirmado_ServTemp_W = TearOff.Confirmado_ServTemp
                End If

                Return _Confirmado_ServTemp_W
            End Get
        End Property

        Public ReadOnly Property QuemConf_ServTemp() As AggregateParameter
            Get
                If _QuemConf_ServTemp_W Is Nothing Then
                    _QuemConf_ServTemp_W = TearOff.QuemConf_ServTemp
                End If

                Return _QuemConf_ServTemp_W
            End Get
        End Property

        Public ReadOnly Property PrecoOrc_ServTemp() As AggregateParameter
            Get
                If _PrecoOrc_ServTemp_W Is Nothing Then
                    _PrecoOrc_ServTemp_W = TearOff.PrecoOrc_ServTemp
                End If

                Return _PrecoOrc_ServTemp_W
            End Get
        End Property

        Public ReadOnly Property DataConf_ServTemp() As AggregateParameter
            Get
                If _DataConf_ServTemp_W Is Nothing Then
                    _DataConf_ServTemp_W = TearOff.DataConf_ServTemp
                End If

                Return _DataConf_ServTemp_W
            End Get
        End Property

        Public ReadOnly Property Obs_ServTemp() As AggregateParameter
            Get
                If _Obs_ServTemp_W Is Nothing Then
                    _Obs_ServTemp_W = TearOff.Obs_ServTemp
                End If

                Return _Obs_ServTemp_W
            End Get
        End Property

        Public ReadOnly Property Cotada_ServTemp() As AggregateParameter
            Get
                If _Cotada_ServTemp_W Is Nothing Then
                    _Cotada_ServTemp_W = TearOff.Cotada_ServTemp
                End If

                Return _Cotada_ServTemp_W
            End Get
        End Property

        Public ReadOnly Property Data_ServTemp() As AggregateParameter
            Get
                If _Data_ServTemp_W Is Nothing Then
                    _Data_ServTemp_W = TearOff.Data_ServTemp
                End If

                Return _Data_ServTemp_W
            End Get
        End Property

        Public ReadOnly Property QuemAlt_ServTemp() As AggregateParameter
            Get
                If _QuemAlt_ServTemp_W Is Nothing Then
                    _QuemAlt_ServTemp_W = TearOff.QuemAlt_ServTemp
                End If

                Return _QuemAlt_ServTemp_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_ServTemp() As AggregateParameter
            Get
                If _DataAlt_ServTemp_W Is Nothing Then
                    _DataAlt_ServTemp_W = TearOff.DataAlt_ServTemp
                End If

                Return _DataAlt_ServTemp_W
            End Get
        End Property

        Public ReadOnly Property Origem_ServTemp() As AggregateParameter
            Get
                If _Origem_ServTemp_W Is Nothing Then
                    _Origem_ServTemp_W = TearOff.Origem_ServTemp
                End If

                Return _Origem_ServTemp_W
            End Get
        End Property

        Public ReadOnly Property NumOrca_ServTemp() As AggregateParameter
            Get
                If _NumOrca_ServTemp_W Is Nothing Then
                    _NumOrca_ServTemp_W = TearOff.NumOrca_ServTemp
                End If

                Return _NumOrca_ServTemp_W
            End Get
        End Property

        Public ReadOnly Property ItemOrca_ServTemp() As AggregateParameter
            Get
                If _ItemOrca_ServTemp_W Is Nothing Then
                    _ItemOrca_ServTemp_W = TearOff.ItemOrca_ServTemp
                End If

                Return _ItemOrca_ServTemp_W
            End Get
        End Property

        Public ReadOnly Property ItemPl_ServTemp() As AggregateParameter
            Get
                If _ItemPl_ServTemp_W Is Nothing Then
                    _ItemPl_ServTemp_W = TearOff.ItemPl_ServTemp
                End If

                Return _ItemPl_ServTemp_W
            End Get
        End Property

        Public ReadOnly Property MesPl_ServTemp() As AggregateParameter
            Get
                If _MesPl_ServTemp_W Is Nothing Then
                    _MesPl_ServTemp_W = TearOff.MesPl_ServTemp
                End If

                Return _MesPl_ServTemp_W
            End Get
        End Property

        Public ReadOnly Property ProdPl_ServTemp() As AggregateParameter
            Get
                If _ProdPl_ServTemp_W Is Nothing Then
                    _ProdPl_ServTemp_W = TearOff.ProdPl_ServTemp
                End If

                Return _ProdPl_ServTemp_W
            End Get
        End Property

        Public ReadOnly Property ContratoPl_ServTemp() As AggregateParameter
            Get
                If _ContratoPl_ServTemp_W Is Nothing Then
                    _ContratoPl_ServTemp_W = TearOff.ContratoPl_ServTemp
                End If

                Return _ContratoPl_ServTemp_W
            End Get
        End Property

        Public ReadOnly Property ItemPed_ServTemp() As AggregateParameter
            Get
                If _ItemPed_ServTemp_W Is Nothing Then
                    _ItemPed_ServTemp_W = TearOff.ItemPed_ServTemp
                End If

                Return _ItemPed_ServTemp_W
            End Get
        End Property

        ''' <summary>
        ''' VB matches identifiers without regard to case, so the compiler would accept mixed casing
        ''' among the field, this property and the tear-off member. Keeping the single lowercase-t
        ''' spelling lets a text search find all three.
        ''' </summary>
        Public ReadOnly Property UsrDel_Servtemp() As AggregateParameter
            Get
                If _UsrDel_Servtemp_W Is Nothing Then
                    _UsrDel_Servtemp_W = TearOff.UsrDel_Servtemp
                End If

                Return _UsrDel_Servtemp_W
            End Get
        End Property

        Public ReadOnly Property DataDel_Servtemp() As AggregateParameter
            Get
                If _DataDel_Servtemp_W Is Nothing Then
                    _DataDel_Servtemp_W = TearOff.DataDel_Servtemp
                End If

                Return _DataDel_Servtemp_W
            End Get
        End Property

        ''' <summary>
        ''' Uses the lowercase-t spelling "_Servtemp", matching the field and the tear-off
        ''' member. Keep the three names in step.
        ''' </summary>
        Public ReadOnly Property Excluido_Servtemp() As AggregateParameter
            Get
                If _Excluido_Servtemp_W Is Nothing Then
                    _Excluido_Servtemp_W = TearOff.Excluido_Servtemp
                End If

                Return _Excluido_Servtemp_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching as Empresa_ServTemp: the first read fills _Cap_ServTemp_W and later
        ''' reads reuse it.
        ''' </summary>
        Public ReadOnly Property Cap_ServTemp() As AggregateParameter
            Get
                If _Cap_ServTemp_W Is Nothing Then
                    _Cap_ServTemp_W = TearOff.Cap_ServTemp
                End If

                Return _Cap_ServTemp_W
            End Get
        End Property

        ''' <summary>
        ''' Per-clause state. A new AggregateClause starts with no tear-off and all cache slots
        ''' set to Nothing.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' The TearOff getter fills this field on first read. Until then it is Nothing.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    End Class

#End Region

End Class
