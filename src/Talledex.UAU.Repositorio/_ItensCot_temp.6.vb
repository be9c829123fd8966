' Builds equality filter conditions on columns of the _ItensCot_temp entity's query, through a
' nested WhereClause and the TearOffWhereParameter nested in it. The tear-off makes a new
' WhereParameter on every property read, pairing the column's literal name with the same-named
' Parameters member and the Equal operand, and registers it on the entity's Query under its
' QuerySource. WhereClause puts a per-column cache in front of the tear-off, so between resets a
' column's condition is registered once and the same object is handed back. The entity passed to
' the WhereClause constructor is the shared state: both layers reach its Query, and neither keeps
' a list of conditions apart from the cache fields. WhereClauseReset clears every cache and then
' flushes the query's where parameters, after which the next read of each column registers again.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ItensCot_temp
    Inherits SqlClientEntity

#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class WhereClause

        ''' <summary>
        ''' Builds filter conditions for one entity. The entity must not be Nothing: every
        ''' column property reaches through it to its Query, so a null entity throws on the
        ''' first column access and not here.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' The reference is stored as given and is never reassigned anywhere in the class, so
            ' every condition built by this clause or its tear-off goes to this one entity.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and then reused. The tear-off keeps only a back-reference to
        ''' this clause, so one instance serves every access, and WhereClauseReset does not need
        ''' to replace it.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' Nothing in the class ever sets _tearOff back to Nothing, so once this test has
                ' failed it stays failed for the life of the clause.
                If _tearOff Is Nothing Then
                    ' Passing Me rather than the entity means the tear-off reaches the entity
                    ' through this clause's private _entity field on each read; VB lets a nested
                    ' class use its container's private members.
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                ' A caller may keep the returned tear-off and read it later, and it still
                ' registers into this clause's entity query.
                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)>
        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Every tear-off property writes into the query of the entity held by this clause.
            ''' The clause therefore has to be fully built before any of them is read.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                ' The clause is not checked for Nothing; a tear-off built without one fails with a
                ' NullReferenceException on its first property read, when it dereferences _clause.
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Unlike the cached properties on WhereClause, every read of a tear-off property
            ''' creates a new WhereParameter and registers it with the query. Reading
            ''' Empresa_temp twice here adds two conditions on the same column. The same holds
            ''' for every property in this class.
            ''' </summary>
            Public ReadOnly Property Empresa_temp() As WhereParameter
                Get
                    ' The string is the column name handed to the query, and it is matched by
                    ' its literal text. Renaming the property leaves it unchanged, and editing
                    ' the string changes which column is filtered. The condition starts as an
                    ' equality test.
                    Dim where As WhereParameter = New WhereParameter("Empresa_temp", Parameters.Empresa_temp, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so a plain read, such as a
                    ' debugger watch, already adds a condition to the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The caller gets the same reference that was just passed to
                    ' AddWhereParemeter, which is what lets the WhereClause cache hold on to the
                    ' registered condition.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Obra_temp and every property after it repeat the Empresa_temp steps for their own
            ''' column: a new WhereParameter from the literal name, the same-named Parameters member
            ''' and Equal, registered on each read.
            ''' </summary>
            Public ReadOnly Property Obra_temp() As WhereParameter
                Get
                    ' Here the literal and the Parameters member both say Obra_temp; changing one
                    ' without the other would give a condition that names one column while
                    ' carrying another column's parameter.
                    Dim where As WhereParameter = New WhereParameter("Obra_temp", Parameters.Obra_temp, WhereParameter.Operand.Equal)
                    ' Query and QuerySource are both read from the entity at call time, not
                    ' captured when the tear-off was built, so each registration uses whatever the
                    ' entity returns at that moment.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cotacao_temp() As WhereParameter
                Get
                    ' Example: reading TearOff.Cotacao_temp twice and WhereClause.Cotacao_temp
                    ' once, in either order, leaves three Cotacao_temp conditions in the query,
                    ' because the cached property calls this getter once while its field is
                    ' Nothing and the two direct reads each register their own.
                    Dim where As WhereParameter = New WhereParameter("Cotacao_temp", Parameters.Cotacao_temp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Insumo_temp() As WhereParameter
                Get
                    ' Every property shown in this tear-off passes Operand.Equal; none of them
                    ' chooses another operand.
                    Dim where As WhereParameter = New WhereParameter("Insumo_temp", Parameters.Insumo_temp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Categ_temp() As WhereParameter
                Get
                    ' The WhereParameter is a local of the getter, and _clause is the only field
                    ' the tear-off has, so the tear-off itself never remembers which conditions it
                    ' has registered.
                    Dim where As WhereParameter = New WhereParameter("Categ_temp", Parameters.Categ_temp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cotada_temp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Cotada_temp", Parameters.Cotada_temp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Capins_temp() As WhereParameter
                Get
                    ' Capins_temp follows the same literal-plus-Parameters pairing; the only
                    ' per-column difference between these getters is the column name used in both
                    ' places.
                    Dim where As WhereParameter = New WhereParameter("Capins_temp", Parameters.Capins_temp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_temp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Qtde_temp", Parameters.Qtde_temp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeCot_temp() As WhereParameter
                Get
                    ' Whether this condition stays in the query afterwards depends only on the
                    ' query: a later WhereClauseReset flushes it even though no cache field ever
                    ' held it.
                    Dim where As WhereParameter = New WhereParameter("QtdeCot_temp", Parameters.QtdeCot_temp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Estagio_temp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Estagio_temp", Parameters.Estagio_temp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Confirmado_temp() As WhereParameter
                Get
                    ' Callers that want one Confirmado_temp condition without duplicates should
                    ' read WhereClause.Confirmado_temp, whose cache calls this getter at most once
                    ' between resets.
                    Dim where As WhereParameter = New WhereParameter("Confirmado_temp", Parameters.Confirmado_temp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QuemConf_temp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("QuemConf_temp", Parameters.QuemConf_temp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Preco_temp() As WhereParameter
                Get
                    ' Reading Preco_temp here and then through WhereClause.Preco_temp gives two
                    ' distinct objects, both registered; the cached property does not see or reuse
                    ' the one made by a direct tear-off read.
                    Dim where As WhereParameter = New WhereParameter("Preco_temp", Parameters.Preco_temp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataConf_temp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataConf_temp", Parameters.DataConf_temp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property OBS_temp() As WhereParameter
                Get
                    ' The literal keeps the upper-case OBS exactly as written, and the tear-off
                    ' passes the text on with that casing.
                    Dim where As WhereParameter = New WhereParameter("OBS_temp", Parameters.OBS_temp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_temp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Data_temp", Parameters.Data_temp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtEntrega_temp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DtEntrega_temp", Parameters.DtEntrega_temp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Estoque_temp() As WhereParameter
                Get
                    ' Like the rest, this getter does not check whether an Estoque_temp condition
                    ' is already in the query before adding another.
                    Dim where As WhereParameter = New WhereParameter("Estoque_temp", Parameters.Estoque_temp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Unid_temp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Unid_temp", Parameters.Unid_temp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraFisc_temp() As WhereParameter
                Get
                    ' ObraFisc_temp is built the same way as every other tear-off property;
                    ' nothing in the getter depends on the order in which the columns are read.
                    Dim where As WhereParameter = New WhereParameter("ObraFisc_temp", Parameters.ObraFisc_temp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The owning clause. Through it the tear-off reaches the entity's Query and
            ''' QuerySource.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region	' TearOff's

        ''' <summary>
        ''' Returns one shared condition for this column. The first read registers it with the
        ''' query through the tear-off, and later reads return that same object. Setting it
        ''' twice therefore changes one condition and adds no second one. Each column property
        ''' below follows this pattern with its own backing field.
        ''' </summary>
        Public ReadOnly Property Empresa_temp() As WhereParameter
            Get
                ' The cache is what stops a repeated read from registering a duplicate
                ' condition. A field that stays Nothing here means this column has never been
                ' asked for since construction or the last WhereClauseReset.
                If _Empresa_temp_W Is Nothing Then
                    ' TearOff is itself lazy, so the very first column read on a new clause also
                    ' creates the tear-off before the condition is registered.
                    _Empresa_temp_W = TearOff.Empresa_temp
                End If
                ' Later reads skip the tear-off entirely and return this field, so they add
                ' nothing to the query until WhereClauseReset sets the field back to Nothing.
                Return _Empresa_temp_W
            End Get
        End Property

        ''' <summary>
        ''' Obra_temp and every property below use the same cache-then-delegate steps, each against
        ''' its own _W field and the tear-off member of the same name.
        ''' </summary>
        Public ReadOnly Property Obra_temp() As WhereParameter
            Get
                If _Obra_temp_W Is Nothing Then
                    ' The property, its _W field and the tear-off member must name the same
                    ' column; pointing this line at another tear-off member would register that
                    ' other column while caching it under Obra_temp.
                    _Obra_temp_W = TearOff.Obra_temp
                End If
                Return _Obra_temp_W
            End Get
        End Property

        Public ReadOnly Property Cotacao_temp() As WhereParameter
            Get
                If _Cotacao_temp_W Is Nothing Then
                    _Cotacao_temp_W = TearOff.Cotacao_temp
                End If
                Return _Cotacao_temp_W
            End Get
        End Property

        Public ReadOnly Property Insumo_temp() As WhereParameter
            Get
                If _Insumo_temp_W Is Nothing Then
                    _Insumo_temp_W = TearOff.Insumo_temp
                End If
                Return _Insumo_temp_W
            End Get
        End Property

        Public ReadOnly Property Categ_temp() As WhereParameter
            Get
                If _Categ_temp_W Is Nothing Then
                    _Categ_temp_W = TearOff.Categ_temp
                End If
                Return _Categ_temp_W
            End Get
        End Property

        Public ReadOnly Property Cotada_temp() As WhereParameter
            Get
                If _Cotada_temp_W Is Nothing Then
                    _Cotada_temp_W = TearOff.Cotada_temp
                End If
                Return _Cotada_temp_W
            End Get
        End Property

        Public ReadOnly Property Capins_temp() As WhereParameter
            Get
                If _Capins_temp_W Is Nothing Then
                    _Capins_temp_W = TearOff.Capins_temp
                End If
                Return _Capins_temp_W
            End Get
        End Property

        Public ReadOnly Property Qtde_temp() As WhereParameter
            Get
                If _Qtde_temp_W Is Nothing Then
                    ' Example: three reads of Qtde_temp in a row return one object and leave one
                    ' Qtde_temp condition in the query, because only the first read finds
                    ' _Qtde_temp_W still Nothing.
                    _Qtde_temp_W = TearOff.Qtde_temp
                End If
                Return _Qtde_temp_W
            End Get
        End Property

        Public ReadOnly Property QtdeCot_temp() As WhereParameter
            Get
                If _QtdeCot_temp_W Is Nothing Then
                    ' Trace: on a new clause, QtdeCot_temp read twice calls the tear-off once;
                    ' after WhereClauseReset the next read calls it once more, so two
                    ' registrations happen in total and the first was removed by the flush.
                    _QtdeCot_temp_W = TearOff.QtdeCot_temp
                End If
                Return _QtdeCot_temp_W
            End Get
        End Property

        Public ReadOnly Property Estagio_temp() As WhereParameter
            Get
                If _Estagio_temp_W Is Nothing Then
                    _Estagio_temp_W = TearOff.Estagio_temp
                End If
                Return _Estagio_temp_W
            End Get
        End Property

        Public ReadOnly Property Confirmado_temp() As WhereParameter
            Get
                If _Confirmado_temp_W Is Nothing Then
                    ' If the tear-off call throws, for example because the entity is Nothing, the
                    ' assignment never happens and the field stays Nothing, so the next read tries
                    ' to register again instead of returning a partly built value.
                    _Confirmado_temp_W = TearOff.Confirmado_temp
                End If
                Return _Confirmado_temp_W
            End Get
        End Property

        Public ReadOnly Property QuemConf_temp() As WhereParameter
            Get
                If _QuemConf_temp_W Is Nothing Then
                    _QuemConf_temp_W = TearOff.QuemConf_temp
                End If
                Return _QuemConf_temp_W
            End Get
        End Property

        Public ReadOnly Property Preco_temp() As WhereParameter
            Get
                If _Preco_temp_W Is Nothing Then
                    _Preco_temp_W = TearOff.Preco_temp
                End If
                Return _Preco_temp_W
            End Get
        End Property

        Public ReadOnly Property DataConf_temp() As WhereParameter
            Get
                If _DataConf_temp_W Is Nothing Then
                    ' The cache is keyed only by which property is read, not by the value later
                    ' given to the condition, so changing DataConf_temp's value reuses the one
                    ' registered condition.
                    _DataConf_temp_W = TearOff.DataConf_temp
                End If
                Return _DataConf_temp_W
            End Get
        End Property

        Public ReadOnly Property OBS_temp() As WhereParameter
            Get
                If _OBS_temp_W Is Nothing Then
                    _OBS_temp_W = TearOff.OBS_temp
                End If
                Return _OBS_temp_W
            End Get
        End Property

        Public ReadOnly Property Data_temp() As WhereParameter
            Get
                If _Data_temp_W Is Nothing Then
                    _Data_temp_W = TearOff.Data_temp
                End If
                Return _Data_temp_W
            End Get
        End Property

        Public ReadOnly Property DtEntrega_temp() As WhereParameter
            Get
                If _DtEntrega_temp_W Is Nothing Then
                    _DtEntrega_temp_W = TearOff.DtEntrega_temp
                End If
                Return _DtEntrega_temp_W
            End Get
        End Property

        Public ReadOnly Property Estoque_temp() As WhereParameter
            Get
                If _Estoque_temp_W Is Nothing Then
                    _Estoque_temp_W = TearOff.Estoque_temp
                End If
                Return _Estoque_temp_W
            End Get
        End Property

        Public ReadOnly Property Unid_temp() As WhereParameter
            Get
                If _Unid_temp_W Is Nothing Then
                    _Unid_temp_W = TearOff.Unid_temp
                End If
                Return _Unid_temp_W
            End Get
        End Property

        Public ReadOnly Property ObraFisc_temp() As WhereParameter
            Get
                If _ObraFisc_temp_W Is Nothing Then
                    _ObraFisc_temp_W = TearOff.ObraFisc_temp
                End If
                Return _ObraFisc_temp_W
            End Get
        End Property

        Public ReadOnly Property NumPedido_temp() As WhereParameter
            Get
                If _NumPedido_temp_W Is Nothing Then
                    ' Like every other cached property, NumPedido_temp delegates to the tear-off
                    ' member of the same name and caches whatever it returns, without inspecting
                    ' it.
                    _NumPedido_temp_W = TearOff.NumPedido_temp
                End If
                Return _NumPedido_temp_W
            End Get
        End Property

        Public ReadOnly Property PrecoOrc_temp() As WhereParameter
            Get
                If _PrecoOrc_temp_W Is Nothing Then
                    _PrecoOrc_temp_W = TearOff.PrecoOrc_temp
                End If
                Return _PrecoOrc_temp_W
            End Get
        End Property

        Public ReadOnly Property QuemAlt_temp() As WhereParameter
            Get
                If _QuemAlt_temp_W Is Nothing Then
                    _QuemAlt_temp_W = TearOff.QuemAlt_temp
                End If
                Return _QuemAlt_temp_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_temp() As WhereParameter
            Get
                If _DataAlt_temp_W Is Nothing Then
                    _DataAlt_temp_W = TearOff.DataAlt_temp
                End If
                Return _DataAlt_temp_W
            End Get
        End Property

        Public ReadOnly Property ItemPed_Temp() As WhereParameter
            Get
                If _ItemPed_Temp_W Is Nothing Then
                    ' ItemPed_Temp, its field and the tear-off member are spelled with a capital
                    ' T; VB names are case-insensitive, so the casing does not affect which member
                    ' is bound.
                    _ItemPed_Temp_W = TearOff.ItemPed_Temp
                End If
                Return _ItemPed_Temp_W
            End Get
        End Property

        Public ReadOnly Property DtEntregaOrig_temp() As WhereParameter
            Get
                If _DtEntregaOrig_temp_W Is Nothing Then
                    _DtEntregaOrig_temp_W = TearOff.DtEntregaOrig_temp
                End If
                Return _DtEntregaOrig_temp_W
            End Get
        End Property

        Public ReadOnly Property EstoqueOrig_temp() As WhereParameter
            Get
                If _EstoqueOrig_temp_W Is Nothing Then
                    _EstoqueOrig_temp_W = TearOff.EstoqueOrig_temp
                End If
                Return _EstoqueOrig_temp_W
            End Get
        End Property

        Public ReadOnly Property NumContServico_temp() As WhereParameter
            Get
                If _NumContServico_temp_W Is Nothing Then
                    _NumContServico_temp_W = TearOff.NumContServico_temp
                End If
                Return _NumContServico_temp_W
            End Get
        End Property

        Public ReadOnly Property UsrDel_temp() As WhereParameter
            Get
                If _UsrDel_temp_W Is Nothing Then
                    _UsrDel_temp_W = TearOff.UsrDel_temp
                End If
                Return _UsrDel_temp_W
            End Get
        End Property

        Public ReadOnly Property DataDel_temp() As WhereParameter
            Get
                If _DataDel_temp_W Is Nothing Then
                    _DataDel_temp_W = TearOff.DataDel_temp
                End If
                Return _DataDel_temp_W
            End Get
        End Property

        Public ReadOnly Property Excluido_temp() As WhereParameter
            Get
                If _Excluido_temp_W Is Nothing Then
                    ' Excluido_temp is cached like the others; reading it registers a condition on
                    ' that column even if the caller only wanted to check whether one exists.
                    _Excluido_temp_W = TearOff.Excluido_temp
                End If
                Return _Excluido_temp_W
            End Get
        End Property

        Public ReadOnly Property CodDeprec_Temp() As WhereParameter
            Get
                If _CodDeprec_Temp_W Is Nothing Then
                    _CodDeprec_Temp_W = TearOff.CodDeprec_Temp
                End If
                Return _CodDeprec_Temp_W
            End Get
        End Property

        Public ReadOnly Property Anexos_temp() As WhereParameter
            Get
                If _Anexos_temp_W Is Nothing Then
                    _Anexos_temp_W = TearOff.Anexos_temp
                End If
                Return _Anexos_temp_W
            End Get
        End Property

        Public ReadOnly Property Anexo_temp() As WhereParameter
            Get
                If _Anexo_temp_W Is Nothing Then
                    _Anexo_temp_W = TearOff.Anexo_temp
                End If
                Return _Anexo_temp_W
            End Get
        End Property

        Public ReadOnly Property NumAditivo_Temp() As WhereParameter
            Get
                If _NumAditivo_Temp_W Is Nothing Then
                    _NumAditivo_Temp_W = TearOff.NumAditivo_Temp
                End If
                Return _NumAditivo_Temp_W
            End Get
        End Property

        Public ReadOnly Property Marca_Temp() As WhereParameter
            Get
                If _Marca_Temp_W Is Nothing Then
                    ' Marca_Temp keeps the capital T in all three of its names, which are resolved
                    ' without regard to case, like every name in this class.
                    _Marca_Temp_W = TearOff.Marca_Temp
                End If
                Return _Marca_Temp_W
            End Get
        End Property

        Public ReadOnly Property Especificacao_temp() As WhereParameter
            Get
                If _Especificacao_temp_W Is Nothing Then
                    _Especificacao_temp_W = TearOff.Especificacao_temp
                End If
                Return _Especificacao_temp_W
            End Get
        End Property

        Public ReadOnly Property PercExtrapolado_temp() As WhereParameter
            Get
                If _PercExtrapolado_temp_W Is Nothing Then
                    _PercExtrapolado_temp_W = TearOff.PercExtrapolado_temp
                End If
                Return _PercExtrapolado_temp_W
            End Get
        End Property

        Public ReadOnly Property ValorExtrapolado_temp() As WhereParameter
            Get
                If _ValorExtrapolado_temp_W Is Nothing Then
                    _ValorExtrapolado_temp_W = TearOff.ValorExtrapolado_temp
                End If
                Return _ValorExtrapolado_temp_W
            End Get
        End Property

        Public ReadOnly Property JustificativaExt_temp() As WhereParameter
            Get
                If _JustificativaExt_temp_W Is Nothing Then
                    _JustificativaExt_temp_W = TearOff.JustificativaExt_temp
                End If
                Return _JustificativaExt_temp_W
            End Get
        End Property

        Public ReadOnly Property CategMovFin_temp() As WhereParameter
            Get
                If _CategMovFin_temp_W Is Nothing Then
                    _CategMovFin_temp_W = TearOff.CategMovFin_temp
                End If
                Return _CategMovFin_temp_W
            End Get
        End Property

        Public ReadOnly Property PorcIPI_temp() As WhereParameter
            Get
                If _PorcIPI_temp_W Is Nothing Then
                    ' PorcIPI_temp and the tax-named columns after it follow the identical
                    ' pattern; each has its own field, so caching one column never affects
                    ' another.
                    _PorcIPI_temp_W = TearOff.PorcIPI_temp
                End If
                Return _PorcIPI_temp_W
            End Get
        End Property

        Public ReadOnly Property ValorIPI_temp() As WhereParameter
            Get
                If _ValorIPI_temp_W Is Nothing Then
                    _ValorIPI_temp_W = TearOff.ValorIPI_temp
                End If
                Return _ValorIPI_temp_W
            End Get
        End Property

        Public ReadOnly Property PorcICMS_temp() As WhereParameter
            Get
                If _PorcICMS_temp_W Is Nothing Then
                    _PorcICMS_temp_W = TearOff.PorcICMS_temp
                End If
                Return _PorcICMS_temp_W
            End Get
        End Property

        Public ReadOnly Property ValorICMS_temp() As WhereParameter
            Get
                If _ValorICMS_temp_W Is Nothing Then
                    _ValorICMS_temp_W = TearOff.ValorICMS_temp
                End If
                Return _ValorICMS_temp_W
            End Get
        End Property

        Public ReadOnly Property PorcDifICMS_temp() As WhereParameter
            Get
                If _PorcDifICMS_temp_W Is Nothing Then
                    _PorcDifICMS_temp_W = TearOff.PorcDifICMS_temp
                End If
                Return _PorcDifICMS_temp_W
            End Get
        End Property

        Public ReadOnly Property ValorDifICMS_temp() As WhereParameter
            Get
                If _ValorDifICMS_temp_W Is Nothing Then
                    _ValorDifICMS_temp_W = TearOff.ValorDifICMS_temp
                End If
                Return _ValorDifICMS_temp_W
            End Get
        End Property

        Public ReadOnly Property TipoFrete_temp() As WhereParameter
            Get
                If _TipoFrete_temp_W Is Nothing Then
                    ' TipoFrete_temp is the last cached column; its field is also the last one
                    ' declared and the last one cleared in WhereClauseReset, so the three lists
                    ' can be checked side by side.
                    _TipoFrete_temp_W = TearOff.TipoFrete_temp
                End If
                Return _TipoFrete_temp_W
            End Get
        End Property


        ''' <summary>
        ''' Drops every column condition from both this clause and the entity's query, so the
        ''' entity can be queried again with a fresh filter.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' The cached fields must be cleared together with the flush. A field left set
            ' would keep returning a WhereParameter that is no longer in the query, so values
            ' given to it would silently have no effect on the filter. A column property added
            ' later needs its field cleared here too.
            _Empresa_temp_W = Nothing
            ' Each assignment touches only its own field, so the order of these clears among
            ' themselves makes no difference to the result.
            _Obra_temp_W = Nothing
            _Cotacao_temp_W = Nothing
            _Insumo_temp_W = Nothing
            _Categ_temp_W = Nothing
            _Cotada_temp_W = Nothing
            _Capins_temp_W = Nothing
            _Qtde_temp_W = Nothing
            _QtdeCot_temp_W = Nothing
            _Estagio_temp_W = Nothing
            _Confirmado_temp_W = Nothing
            _QuemConf_temp_W = Nothing
            _Preco_temp_W = Nothing
            _DataConf_temp_W = Nothing
            _OBS_temp_W = Nothing
            _Data_temp_W = Nothing
            _DtEntrega_temp_W = Nothing
            _Estoque_temp_W = Nothing
            _Unid_temp_W = Nothing
            _ObraFisc_temp_W = Nothing
            _NumPedido_temp_W = Nothing
            _PrecoOrc_temp_W = Nothing
            _QuemAlt_temp_W = Nothing
            _DataAlt_temp_W = Nothing
            ' _ItemPed_Temp_W is cleared with the same capital T spelling used in its declaration
            ' and its property.
            _ItemPed_Temp_W = Nothing
            _DtEntregaOrig_temp_W = Nothing
            _EstoqueOrig_temp_W = Nothing
            _NumContServico_temp_W = Nothing
            _UsrDel_temp_W = Nothing
            _DataDel_temp_W = Nothing
            _Excluido_temp_W = Nothing
            _CodDeprec_Temp_W = Nothing
            _Anexos_temp_W = Nothing
            _Anexo_temp_W = Nothing
            _NumAditivo_Temp_W = Nothing
            _Marca_Temp_W = Nothing
            _Especificacao_temp_W = Nothing
            _PercExtrapolado_temp_W = Nothing
            _ValorExtrapolado_temp_W = Nothing
            _JustificativaExt_temp_W = Nothing
            _CategMovFin_temp_W = Nothing
            _PorcIPI_temp_W = Nothing
            _ValorIPI_temp_W = Nothing
            _PorcICMS_temp_W = Nothing
            _ValorICMS_temp_W = Nothing
            _PorcDifICMS_temp_W = Nothing
            _ValorDifICMS_temp_W = Nothing
            ' If _entity is Nothing, every cache has already been cleared by this point and only
            ' the flush on the next statement throws.
            _TipoFrete_temp_W = Nothing
            ' Runs after the caches are cleared. It removes every where parameter held by the
            ' query, including any added straight through TearOff, which this clause never
            ' cached.
            Me._entity.Query.FlushWhereParameters()

        End Sub


        ''' <summary>
        ''' The entity whose Query collects every condition built here. The cached properties
        ''' and the tear-off both write into this same query.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' One cache per column. Nothing means no condition is registered for that column
        ''' through the cached properties. Each field must be listed in WhereClauseReset.
        ''' </summary>
        Private _Empresa_temp_W As WhereParameter = Nothing
        ''' <summary>
        ''' The explicit Nothing initializer is the same value a reference field gets by default, so
        ''' a new clause starts with no column registered through its cache.
        ''' </summary>
        Private _Obra_temp_W As WhereParameter = Nothing
        Private _Cotacao_temp_W As WhereParameter = Nothing
        Private _Insumo_temp_W As WhereParameter = Nothing
        Private _Categ_temp_W As WhereParameter = Nothing
        Private _Cotada_temp_W As WhereParameter = Nothing
        Private _Capins_temp_W As WhereParameter = Nothing
        Private _Qtde_temp_W As WhereParameter = Nothing
        Private _QtdeCot_temp_W As WhereParameter = Nothing
        Private _Estagio_temp_W As WhereParameter = Nothing
        Private _Confirmado_temp_W As WhereParameter = Nothing
        Private _QuemConf_temp_W As WhereParameter = Nothing
        Private _Preco_temp_W As WhereParameter = Nothing
        Private _DataConf_temp_W As WhereParameter = Nothing
        Private _OBS_temp_W As WhereParameter = Nothing
        Private _Data_temp_W As WhereParameter = Nothing
        Private _DtEntrega_temp_W As WhereParameter = Nothing
        Private _Estoque_temp_W As WhereParameter = Nothing
        Private _Unid_temp_W As WhereParameter = Nothing
        Private _ObraFisc_temp_W As WhereParameter = Nothing
        Private _NumPedido_temp_W As WhereParameter = Nothing
        Private _PrecoOrc_temp_W As WhereParameter = Nothing
        Private _QuemAlt_temp_W As WhereParameter = Nothing
        Private _DataAlt_temp_W As WhereParameter = Nothing
        ''' <summary>
        ''' Paired with ItemPed_Temp above and cleared in WhereClauseReset under the same name.
        ''' </summary>
        Private _ItemPed_Temp_W As WhereParameter = Nothing
        Private _DtEntregaOrig_temp_W As WhereParameter = Nothing
        Private _EstoqueOrig_temp_W As WhereParameter = Nothing
        Private _NumContServico_temp_W As WhereParameter = Nothing
        Private _UsrDel_temp_W As WhereParameter = Nothing
        Private _DataDel_temp_W As WhereParameter = Nothing
        Private _Excluido_temp_W As WhereParameter = Nothing
        Private _CodDeprec_Temp_W As WhereParameter = Nothing
        Private _Anexos_temp_W As WhereParameter = Nothing
        Private _Anexo_temp_W As WhereParameter = Nothing
        Private _NumAditivo_Temp_W As WhereParameter = Nothing
        Private _Marca_Temp_W As WhereParameter = Nothing
        Private _Especificacao_temp_W As WhereParameter = Nothing
        Private _PercExtrapolado_temp_W As WhereParameter = Nothing
        Private _ValorExtrapolado_temp_W As WhereParameter = Nothing
        Private _JustificativaExt_temp_W As WhereParameter = Nothing
        Private _CategMovFin_temp_W As WhereParameter = Nothing
        Private _PorcIPI_temp_W As WhereParameter = Nothing
        Private _ValorIPI_temp_W As WhereParameter = Nothing
        Private _PorcICMS_temp_W As WhereParameter = Nothing
        Private _ValorICMS_temp_W As WhereParameter = Nothing
        Private _PorcDifICMS_temp_W As WhereParameter = Nothing
        Private _ValorDifICMS_temp_W As WhereParameter = Nothing
        ''' <summary>
        ''' Last cache field, paired with TipoFrete_temp; adding a column means adding a field here,
        ''' a property above and a clear in WhereClauseReset.
        ''' </summary>
        Private _TipoFrete_temp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Created lazily by the TearOff property. WhereClauseReset leaves it in place because
        ''' it carries no condition state of its own.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class	' WhereClause
#End Region	'Where Clause    

End Class
