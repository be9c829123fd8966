' Builds the aggregate and join pieces of queries on the _ItensCot_temp entity's columns. In the
' aggregate clause, each column property hands out one AggregateParameter. It takes it through
' TearOff on the first read and caches it in a _..._W field, so later reads return the same
' object. TearOffAggregateParameter's properties build a new AggregateParameter on every read and
' add it to the entity's query. AggregateClauseReset clears every _..._W field and flushes the
' query's aggregate parameters in the same call. The join clause wraps one JoinParameter:
' AddJoinCondition and the column properties work with its conditions, AddResultColumn and
' ClearResultColumn edit its result columns, and ClearJoinConditions empties the conditions along
' with the _..._J caches.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ItensCot_temp
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "AggregateClause"
    Partial Public Class [AggregateClause]

        ''' <summary>
        ''' Returns the cached parameter for this column, or takes one from TearOff on the first
        ''' read after construction or after AggregateClauseReset. Reading the property twice in a
        ''' row yields the same object both times, not two parameters.
        ''' </summary>
        Public ReadOnly Property PorcIPI_temp() As AggregateParameter
            Get
                ' The local is assigned on both branches below, so the value returned is whatever
                ' TearOff gave or what the cache already held.
                Dim where As AggregateParameter = Nothing
                ' A Nothing field means no parameter has been taken for this column since the
                ' clause was created or last reset.
                If Me._PorcIPI_temp_W Is Nothing Then
                    ' Goes through TearOff only on this branch, so TearOff is consulted at most
                    ' once per column between resets.
                    where = Me.TearOff.PorcIPI_temp
                    ' Storing the new parameter is what keeps the next read from going back to
                    ' TearOff; without this line every read would take a fresh parameter.
                    Me._PorcIPI_temp_W = where
                Else
                    ' Cache hit: the object handed out earlier is returned unchanged, so settings
                    ' a caller made on it are still there.
                    where = Me._PorcIPI_temp_W
                End If
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern as PorcIPI_temp, using _ValorIPI_temp_W as the cache; the first read
        ''' after a reset takes the parameter from TearOff.
        ''' </summary>
        Public ReadOnly Property ValorIPI_temp() As AggregateParameter
            Get
                Dim where As AggregateParameter = Nothing
                ' Nothing here only before the first read or after AggregateClauseReset cleared
                ' the field.
                If Me._ValorIPI_temp_W Is Nothing Then
                    where = Me.TearOff.ValorIPI_temp
                    ' Cached so the next read of ValorIPI_temp skips TearOff.
                    Me._ValorIPI_temp_W = where
                Else
                    where = Me._ValorIPI_temp_W
                End If
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Cached per clause in _PorcICMS_temp_W; only the first read, or the first after a reset,
        ''' goes through TearOff.
        ''' </summary>
        Public ReadOnly Property PorcICMS_temp() As AggregateParameter
            Get
                Dim where As AggregateParameter = Nothing
                ' The check and the store below are not locked, so two threads reading at once
                ' could each take a parameter from TearOff.
                If Me._PorcICMS_temp_W Is Nothing Then
                    where = Me.TearOff.PorcICMS_temp
                    ' From here on, every read returns this object until AggregateClauseReset sets
                    ' the field back to Nothing.
                    Me._PorcICMS_temp_W = where
                Else
                    where = Me._PorcICMS_temp_W
                End If
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Hands out one parameter for ValorICMS_temp per reset cycle, created through TearOff and
        ''' kept in _ValorICMS_temp_W.
        ''' </summary>
        Public ReadOnly Property ValorICMS_temp() As AggregateParameter
            Get
                Dim where As AggregateParameter = Nothing
                If Me._ValorICMS_temp_W Is Nothing Then
                    where = Me.TearOff.ValorICMS_temp
                    ' Without this store the Else branch would never run and each read would take
                    ' a new parameter.
                    Me._ValorICMS_temp_W = where
                Else
                    where = Me._ValorICMS_temp_W
                End If
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Follows the same first-read, then-cached pattern with _PorcDifICMS_temp_W as its cache
        ''' field.
        ''' </summary>
        Public ReadOnly Property PorcDifICMS_temp() As AggregateParameter
            Get
                Dim where As AggregateParameter = Nothing
                If Me._PorcDifICMS_temp_W Is Nothing Then
                    where = Me.TearOff.PorcDifICMS_temp
                    ' Kept so later reads share the object the first read got.
                    Me._PorcDifICMS_temp_W = where
                Else
                    where = Me._PorcDifICMS_temp_W
                End If
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Caches the TearOff parameter for ValorDifICMS_temp in _ValorDifICMS_temp_W, so it is
        ''' created at most once between resets.
        ''' </summary>
        Public ReadOnly Property ValorDifICMS_temp() As AggregateParameter
            Get
                Dim where As AggregateParameter = Nothing
                If Me._ValorDifICMS_temp_W Is Nothing Then
                    where = Me.TearOff.ValorDifICMS_temp
                    ' The stored object is the one AggregateClauseReset discards when it sets this
                    ' field to Nothing.
                    Me._ValorDifICMS_temp_W = where
                Else
                    where = Me._ValorDifICMS_temp_W
                End If
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Last column property of the clause; it uses _TipoFrete_temp_W in the same first-read,
        ''' then-cached way.
        ''' </summary>
        Public ReadOnly Property TipoFrete_temp() As AggregateParameter
            Get
                Dim where As AggregateParameter = Nothing
                If Me._TipoFrete_temp_W Is Nothing Then
                    where = Me.TearOff.TipoFrete_temp
                    ' Cached until the next AggregateClauseReset.
                    Me._TipoFrete_temp_W = where
                Else
                    where = Me._TipoFrete_temp_W
                End If
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Clears the cache fields and flushes the query in one call. If the fields kept their
        ''' objects after the flush, later reads would return parameters already flushed from the
        ''' query. If the fields were cleared without the flush, the next reads would take new
        ''' parameters through TearOff alongside the old ones still held by the query.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' Each _..._W field goes back to Nothing so its property takes a new parameter on the
            ' next read. A column left off this list would keep returning its old object after a
            ' reset.
            Me._Empresa_temp_W = Nothing
            Me._Obra_temp_W = Nothing
            Me._Cotacao_temp_W = Nothing
            Me._Insumo_temp_W = Nothing
            Me._Categ_temp_W = Nothing
            Me._Cotada_temp_W = Nothing
            Me._Capins_temp_W = Nothing
            Me._Qtde_temp_W = Nothing
            Me._QtdeCot_temp_W = Nothing
            Me._Estagio_temp_W = Nothing
            Me._Confirmado_temp_W = Nothing
            Me._QuemConf_temp_W = Nothing
            Me._Preco_temp_W = Nothing
            Me._DataConf_temp_W = Nothing
            Me._OBS_temp_W = Nothing
            Me._Data_temp_W = Nothing
            Me._DtEntrega_temp_W = Nothing
            Me._Estoque_temp_W = Nothing
            Me._Unid_temp_W = Nothing
            Me._ObraFisc_temp_W = Nothing
            Me._NumPedido_temp_W = Nothing
            Me._PrecoOrc_temp_W = Nothing
            Me._QuemAlt_temp_W = Nothing
            Me._DataAlt_temp_W = Nothing
            ' ItemPed_Temp, CodDeprec_Temp, NumAditivo_Temp and Marca_Temp end in a capital T;
            ' field names must match the spelling used by their properties exactly.
            Me._ItemPed_Temp_W = Nothing
            Me._DtEntregaOrig_temp_W = Nothing
            Me._EstoqueOrig_temp_W = Nothing
            Me._NumContServico_temp_W = Nothing
            Me._UsrDel_temp_W = Nothing
            Me._DataDel_temp_W = Nothing
            Me._Excluido_temp_W = Nothing
            Me._CodDeprec_Temp_W = Nothing
            Me._Anexos_temp_W = Nothing
            Me._Anexo_temp_W = Nothing
            Me._NumAditivo_Temp_W = Nothing
            Me._Marca_Temp_W = Nothing
            Me._Especificacao_temp_W = Nothing
            Me._PercExtrapolado_temp_W = Nothing
            Me._ValorExtrapolado_temp_W = Nothing
            Me._JustificativaExt_temp_W = Nothing
            Me._CategMovFin_temp_W = Nothing
            Me._PorcIPI_temp_W = Nothing
            Me._ValorIPI_temp_W = Nothing
            Me._PorcICMS_temp_W = Nothing
            Me._ValorICMS_temp_W = Nothing
            Me._PorcDifICMS_temp_W = Nothing
            Me._ValorDifICMS_temp_W = Nothing
            ' Last cache field; every column that has a TearOffAggregateParameter property below
            ' also has a field cleared in this list.
            Me._TipoFrete_temp_W = Nothing
            ' Runs after all fields are cleared and asks the entity's query to flush its aggregate
            ' parameters, so the next round of reads starts without the old ones.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Marked not visible to COM, so COM clients see neither this class nor its members.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Keeps the owning clause so every property can reach the clause's entity and its
            ''' query. A Nothing clause would make each property read throw when it dereferences
            ''' _clause._entity.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Unlike the cached properties of AggregateClause, each read here builds a new
            ''' AggregateParameter, registers it with the query and returns it. Reading this
            ''' property twice therefore adds two parameters for Empresa_temp.
            ''' </summary>
            Public ReadOnly Property Empresa_temp() As AggregateParameter
                Get
                    ' The first argument is the column name as text and the second is that
                    ' column's entry from Parameters; both must name the same column.
                    Dim where As AggregateParameter = New AggregateParameter("Empresa_temp", Parameters.Empresa_temp)
                    ' Registration happens before the return, so the caller always gets an object
                    ' the query already holds.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Not cached: each read adds another Obra_temp parameter to the query.
            ''' </summary>
            Public ReadOnly Property Obra_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Obra_temp", Parameters.Obra_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds and registers a fresh parameter on every read, like the other properties of
            ''' this class.
            ''' </summary>
            Public ReadOnly Property Cotacao_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Cotacao_temp", Parameters.Cotacao_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The text passed to the constructor repeats the property name, so renaming a column
            ''' means changing the name, the string and the Parameters entry together.
            ''' </summary>
            Public ReadOnly Property Insumo_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Insumo_temp", Parameters.Insumo_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Categ_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Categ_temp", Parameters.Categ_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cotada_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Cotada_temp", Parameters.Cotada_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Capins_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Capins_temp", Parameters.Capins_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A new parameter per read; callers that need one Qtde_temp parameter should read it
            ''' once or go through the cached property of AggregateClause.
            ''' </summary>
            Public ReadOnly Property Qtde_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Qtde_temp", Parameters.Qtde_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeCot_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("QtdeCot_temp", Parameters.QtdeCot_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Estagio_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Estagio_temp", Parameters.Estagio_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Confirmado_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Confirmado_temp", Parameters.Confirmado_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QuemConf_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("QuemConf_temp", Parameters.QuemConf_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same build-and-register sequence for Preco_temp.
            ''' </summary>
            Public ReadOnly Property Preco_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Preco_temp", Parameters.Preco_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataConf_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataConf_temp", Parameters.DataConf_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property OBS_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("OBS_temp", Parameters.OBS_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Data_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Data_temp", Parameters.Data_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtEntrega_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DtEntrega_temp", Parameters.DtEntrega_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Estoque_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Estoque_temp", Parameters.Estoque_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Unid_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Unid_temp", Parameters.Unid_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraFisc_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ObraFisc_temp", Parameters.ObraFisc_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPedido_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumPedido_temp", Parameters.NumPedido_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PrecoOrc_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PrecoOrc_temp", Parameters.PrecoOrc_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QuemAlt_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("QuemAlt_temp", Parameters.QuemAlt_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataAlt_temp", Parameters.DataAlt_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The text "ItemPed_Temp" keeps the capital T of the property and the Parameters
            ''' entry.
            ''' </summary>
            Public ReadOnly Property ItemPed_Temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ItemPed_Temp", Parameters.ItemPed_Temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtEntregaOrig_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DtEntregaOrig_temp", Parameters.DtEntregaOrig_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EstoqueOrig_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("EstoqueOrig_temp", Parameters.EstoqueOrig_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumContServico_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumContServico_temp", Parameters.NumContServico_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrDel_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrDel_temp", Parameters.UsrDel_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataDel_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataDel_temp", Parameters.DataDel_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Excluido_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Excluido_temp", Parameters.Excluido_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Builds the parameter for CodDeprec_Temp with the same capitalised suffix as its
            ''' name.
            ''' </summary>
            Public ReadOnly Property CodDeprec_Temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodDeprec_Temp", Parameters.CodDeprec_Temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Anexos_temp", Parameters.Anexos_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexo_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Anexo_temp", Parameters.Anexo_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAditivo_Temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumAditivo_Temp", Parameters.NumAditivo_Temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Marca_Temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Marca_Temp", Parameters.Marca_Temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Especificacao_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Especificacao_temp", Parameters.Especificacao_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PercExtrapolado_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PercExtrapolado_temp", Parameters.PercExtrapolado_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorExtrapolado_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorExtrapolado_temp", Parameters.ValorExtrapolado_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property JustificativaExt_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("JustificativaExt_temp", Parameters.JustificativaExt_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CategMovFin_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CategMovFin_temp", Parameters.CategMovFin_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each of these tax and freight columns also has a cached property in AggregateClause
            ''' that reads this tear-off only once per reset.
            ''' </summary>
            Public ReadOnly Property PorcIPI_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcIPI_temp", Parameters.PorcIPI_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorIPI_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorIPI_temp", Parameters.ValorIPI_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcICMS_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcICMS_temp", Parameters.PorcICMS_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorICMS_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorICMS_temp", Parameters.ValorICMS_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcDifICMS_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcDifICMS_temp", Parameters.PorcDifICMS_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorDifICMS_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorDifICMS_temp", Parameters.ValorDifICMS_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Last tear-off property; like the rest, it never checks whether a parameter for this
            ''' column was already added.
            ''' </summary>
            Public ReadOnly Property TipoFrete_temp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoFrete_temp", Parameters.TipoFrete_temp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set only in the constructor, so every parameter this object makes goes to the same
            ''' entity's query.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
    End Class
#End Region

#Region "JoinClause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class JoinClause

        ''' <summary>
        ''' All conditions and result columns made by this clause are stored in JParameter. With
        ''' Nothing here, AddResultColumn, ClearResultColumn, ClearJoinConditions and
        ''' AddJoinCondition would each throw on use.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub


        ''' <summary>
        ''' Creates the TearOffJoinParameter on the first read and reuses it afterwards, so every
        ''' column property works through one tear-off built on this clause's JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                ' Only the first read reaches the constructor; the tear-off is never reset, not
                ' even by ClearJoinConditions.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Passes the name straight to the JoinParameter as a result column from the joined table;
        ''' no check for duplicate or empty names is made here.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears only the result columns; the join conditions and the _..._J caches stay as they
        ''' are, which ClearJoinConditions handles.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the join parameter's condition collection and sets the _..._J fields back to
        ''' Nothing, so the column properties below register new conditions on their next read.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The collection is cleared first and the caches after. Both must be cleared, or a
            ' cached condition would be returned that is no longer in the collection.
            _joinparameter.JoinConditions.Clear()
            _Empresa_temp_J = Nothing
            _Obra_temp_J = Nothing
            _Cotacao_temp_J = Nothing
            _Insumo_temp_J = Nothing
            _Categ_temp_J = Nothing
            _Cotada_temp_J = Nothing
            _Capins_temp_J = Nothing
            _Qtde_temp_J = Nothing
            _QtdeCot_temp_J = Nothing
            _Estagio_temp_J = Nothing
            _Confirmado_temp_J = Nothing
            _QuemConf_temp_J = Nothing
            _Preco_temp_J = Nothing
            _DataConf_temp_J = Nothing
            _OBS_temp_J = Nothing
            _Data_temp_J = Nothing
            _DtEntrega_temp_J = Nothing
            _Estoque_temp_J = Nothing
            _Unid_temp_J = Nothing
            _ObraFisc_temp_J = Nothing
            _NumPedido_temp_J = Nothing
            _PrecoOrc_temp_J = Nothing
            _QuemAlt_temp_J = Nothing
            _DataAlt_temp_J = Nothing
            _ItemPed_Temp_J = Nothing
            _DtEntregaOrig_temp_J = Nothing
            _EstoqueOrig_temp_J = Nothing
            _NumContServico_temp_J = Nothing
            _UsrDel_temp_J = Nothing
            _DataDel_temp_J = Nothing
            _Excluido_temp_J = Nothing
            _CodDeprec_Temp_J = Nothing
            _Anexos_temp_J = Nothing
            _Anexo_temp_J = Nothing
            _NumAditivo_Temp_J = Nothing
            _Marca_Temp_J = Nothing
            _Especificacao_temp_J = Nothing
            _PercExtrapolado_temp_J = Nothing
            _ValorExtrapolado_temp_J = Nothing
            _JustificativaExt_temp_J = Nothing
            _CategMovFin_temp_J = Nothing
            _PorcIPI_temp_J = Nothing
            _ValorIPI_temp_J = Nothing
            _PorcICMS_temp_J = Nothing
            _ValorICMS_temp_J = Nothing
            _PorcDifICMS_temp_J = Nothing
            _ValorDifICMS_temp_J = Nothing
            _TipoFrete_temp_J = Nothing
        End Sub

        ''' <summary>
        ''' Builds a key for ColumnParameter, then returns the condition already stored under that
        ''' key or creates and stores a new one. Calling it twice for the same column and source
        ''' clause yields one condition, not two. A Nothing ColumnParameter throws when its Name is
        ''' read.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim joincondition As JoinCondition

            Dim cValue As String

            ' With no source clause the key is the bare column name; with one, it is qualified by
            ' that clause's joined alias.
            If (FromJoinClause Is Nothing) Then

                ' Example: a parameter named "@Obra_temp" gives the key "Obra_temp"; every "@" in
                ' the name is removed, not just a leading one.
                cValue = ColumnParameter.Name.Replace("@", "")

            Else

                ' Example: alias T1 and parameter "@Obra_temp" give "[T1].[Obra_temp]". The same
                ' column reached from two different aliases yields two distinct keys and so two
                ' conditions.
                cValue = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"

            End If

            ' An existing key wins: the stored condition is returned as it is, and the Operand
            ' passed on this call is not applied to it.
            If Me._joinparameter.JoinConditions.ContainsKey(cValue) Then

                ' Looks the condition up by the same key text just tested, so the lookup cannot
                ' miss here.
                joincondition = Me._joinparameter.JoinConditions.Item(cValue)

            Else

                ' Only the key, the column parameter and Operand vary between calls; the remaining
                ' arguments are the same for every condition created here.
                joincondition = New JoinCondition(cValue, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Stored through the JoinParameter's AddJoinCondition rather than written into
                ' JoinConditions directly.
                Me._joinparameter.AddJoinCondition(joincondition)

            End If

            ' The caller gets the stored or newly added condition itself; no copy is made here.
            Return joincondition

        End Function

        ''' <summary>
        ''' Returns the condition cached in _Empresa_temp_J, or takes one from TearOff on the first
        ''' read after construction or after ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property Empresa_temp() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                ' Nothing means no condition has been taken for this column since the clause was
                ' created or its conditions were cleared.
                If Me._Empresa_temp_J Is Nothing Then
                    where = Me.TearOff.Empresa_temp
                    ' Storing it means later reads skip TearOff and hand back the same condition.
                    Me._Empresa_temp_J = where
                Else
                    where = Me._Empresa_temp_J
                End If
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern for Obra_temp, cached in _Obra_temp_J until ClearJoinConditions resets
        ''' it.
        ''' </summary>
        Public ReadOnly Property Obra_temp() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If Me._Obra_temp_J Is Nothing Then
                    where = Me.TearOff.Obra_temp
                    ' Kept so repeated reads share one condition object.
                    Me._Obra_temp_J = where
                Else
                    where = Me._Obra_temp_J
                End If
                Return where
            End Get
        End Property

        ''' <summary>
        ''' First read goes through TearOff; the result is then cached in _Cotacao_temp_J.
        ''' </summary>
        Public ReadOnly Property Cotacao_temp() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If Me._Cotacao_temp_J Is Nothing Then
                    where = Me.TearOff.Cotacao_temp
                    ' Cached until ClearJoinConditions sets the field to Nothing.
                    Me._Cotacao_temp_J = where
                Else
                    where = Me._Cotacao_temp_J
                End If
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Caches the TearOff condition for Insumo_temp the same way as the properties above.
        ''' </summary>
        Public ReadOnly Property Insumo_temp() As JoinCondition
            Get
                Dim where As JoinCondition = Nothing
                If Me._Insumo_temp_J Is Nothing Then
                    where = Me.TearOff.Insumo_temp
                    ' Later reads return this stored condition.
                    Me._Insumo_temp_J = where
                Else
                    where = Me._Insumo_temp_J
                End If
                Return where
            End Get
        End Property


        'Criar nova condição no select para a coluna da tabela em destaque da relação de Join
        Private _Empresa_temp_J    As JoinCondition = Nothing
        ''' <summary>
        ''' Each field holds the condition a column property created on its first read.
        ''' ClearJoinConditions sets these fields back to Nothing.
        ''' </summary>
        Private _Obra_temp_J    As JoinCondition = Nothing
        ''' <summary>
        ''' Like the field above, each of these starts as Nothing and stays so until its column
        ''' property is first read.
        ''' </summary>
        Private _Cotacao_temp_J    As JoinCondition = Nothing
        Private _Insumo_temp_J    As JoinCondition = Nothing
        ''' <summary>
        ''' The caches from here down are all set back to Nothing in ClearJoinConditions along with
        ''' the four above.
        ''' </summary>
        Private _Categ_temp_J    As JoinCondition = Nothing
        Private _Cotada_temp_J    As JoinCondition = Nothing
        Private _Capins_temp_J    As JoinCondition = Nothing
        Private _Qtde_temp_J    As JoinCondition = Nothing
        Private _QtdeCot_temp_J    As JoinCondition = Nothing
        Private _Estagio_temp_J    As JoinCondition = Nothing
        Private _Confirmado_temp_J    As JoinCondition = Nothing
        Private _QuemConf_temp_J    As JoinCondition = Nothing
        Private _Preco_temp_J    As JoinCondition = Nothing
        Private _DataConf_temp_J    As JoinCondition = Nothing
        Private _OBS_temp_J    As JoinCondition = Nothing
        Private _Data_temp_J    As JoinCondition = Nothing
        Private _DtEntrega_temp_J    As JoinCondition = Nothing
        Private _Estoque_temp_J    As JoinCondition = Nothing
        Private _Unid_temp_J    As JoinCondition = Nothing
        Private _ObraFisc_temp_J    As JoinCondition = Nothing
        Private _NumPedido_temp_J    As JoinCondition = Nothing
        Private _PrecoOrc_temp_J    As JoinCondition = Nothing
        Private _QuemAlt_temp_J    As JoinCondition = Nothing
        Private _DataAlt_temp_J    As JoinCondition = Nothing
        Private _ItemPed_Temp_J    As JoinCondition = Nothing
        Private _DtEntregaOrig_temp_J    As JoinCondition = Nothing
        Private _EstoqueOrig_temp_J    As JoinCondition = Nothing
        Private _NumContServico_temp_J    As JoinCondition = Nothing
        Private _UsrDel_temp_J    As JoinCondition = Nothing
        Private _DataDel_temp_J    As JoinCondition = Nothing
        Private _Excluido_temp_J    As JoinCondition = Nothing
        Private _CodDeprec_Temp_J    As JoinCondition = Nothing
        Private _Anexos_temp_J    As JoinCondition = Nothing
        Private _Anexo_temp_J    As JoinCondition = Nothing
        Private _NumAditivo_Temp_J    As JoinCondition = Nothing
        Private _Marca_Temp_J    As JoinCondition = Nothing
        Private _Especificacao_temp_J    As JoinCondition = Nothing
        Private _PercExtrapolado_temp_J    As JoinCondition = Nothing
        Private _ValorExtrapolado_temp_J    As JoinCondition = Nothing
        Private _JustificativaExt_temp_J    As JoinCondition = Nothing
        Private _CategMovFin_temp_J    As JoinCondition = Nothing
        ''' <summary>
        ''' The tax and freight columns are cleared in ClearJoinConditions in the same order as they
        ''' are declared here.
        ''' </summary>
        Private _PorcIPI_temp_J    As JoinCondition = Nothing
        Private _ValorIPI_temp_J    As JoinCondition = Nothing
        Private _PorcICMS_temp_J    As JoinCondition = Nothing
        Private _ValorICMS_temp_J    As JoinCondition = Nothing
        Private _PorcDifICMS_temp_J    As JoinCondition = Nothing
        Private _ValorDifICMS_temp_J    As JoinCondition = Nothing
        Private _TipoFrete_temp_J    As JoinCondition = Nothing
        ''' <summary>
        ''' The join state shared by all members of this clause; set only in the constructor and
        ''' never replaced.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Nothing until TearOff is first read; after that it keeps the one instance for the
        ''' clause's lifetime.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter


    End Class
#End Region

End Class
