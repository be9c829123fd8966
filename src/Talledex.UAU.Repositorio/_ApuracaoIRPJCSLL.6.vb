' Builds per-column query pieces for the _ApuracaoIRPJCSLL entity through two nested clause types
' that both work against one BusinessEntity and its Query. Reading a property of
' WhereClause.TearOffWhereParameter creates a WhereParameter from a column-name string, the
' matching Parameters member and the Equal operand. It registers that parameter on the entity's
' Query with QuerySource and then returns it to the caller. AggregateClause keeps the entity
' passed to its constructor and creates one TearOffAggregateParameter when first needed. It asks
' that tear-off once per column for an AggregateParameter and caches the result in a private
' field, so the aggregate reads make no change to the query here.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ApuracaoIRPJCSLL
    Inherits SqlClientEntity

#Region "   Where Clause "

    Partial Public Class WhereClause

        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Reading this property has a side effect. It adds an equality condition on the
            ''' column to the entity's query and returns that condition.
            ''' </summary>
            Public ReadOnly Property PorcAliqAdicIRPJ_aic() As WhereParameter
                Get
                    ' The string and the Parameters entry must name the same column. If one is
                    ' renamed without the other, the condition uses one column's name with
                    ' another column's parameter definition.
                    Dim where As WhereParameter = New WhereParameter("PorcAliqAdicIRPJ_aic", Parameters.PorcAliqAdicIRPJ_aic, WhereParameter.Operand.Equal)
                    ' The condition is added inside the getter, so just reading the property
                    ' changes the query. Nothing is cached here, unlike AggregateClause. Each
                    ' read builds a new WhereParameter and passes it to AddWhereParemeter
                    ' again.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The returned object is the one that was passed to AddWhereParemeter, not
                    ' a separate copy made in this method.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern as PorcAliqAdicIRPJ_aic. Each read adds one Equal condition on this
            ''' column to the query.
            ''' </summary>
            Public ReadOnly Property ValLimiteAdicIRPJ_aic() As WhereParameter
                Get
                    ' The string and the Parameters member both read ValLimiteAdicIRPJ_aic. Every
                    ' property in this tear-off depends on that pairing, so a rename must touch
                    ' both places in the same getter.
                    Dim where As WhereParameter = New WhereParameter("ValLimiteAdicIRPJ_aic", Parameters.ValLimiteAdicIRPJ_aic, WhereParameter.Operand.Equal)
                    ' Query and QuerySource are both read from the entity held by the owning
                    ' clause, _clause._entity. Every condition built through this tear-off
                    ' therefore lands on that one entity's query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading ValAdicIRPJ_aic in two separate statements creates two WhereParameter
            ''' objects and makes two AddWhereParemeter calls. Keep the returned object in a local
            ''' if only one condition is wanted.
            ''' </summary>
            Public ReadOnly Property ValAdicIRPJ_aic() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValAdicIRPJ_aic", Parameters.ValAdicIRPJ_aic, WhereParameter.Operand.Equal)
                    ' Registration happens before the return. A read whose result is thrown away,
                    ' such as a bare property access or a debugger watch, still leaves the
                    ' condition on the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equal is fixed inside this getter, and the property takes no argument, so it gives
            ''' no way to ask for any other comparison when the condition is created.
            ''' </summary>
            Public ReadOnly Property ValTotIRPJ_aic() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotIRPJ_aic", Parameters.ValTotIRPJ_aic, WhereParameter.Operand.Equal)
                    ' Query and QuerySource are both read from _clause._entity on each call. The
                    ' two arguments therefore always come from the same entity.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The spelling is lower-case "retido" in both the string and the Parameters member,
            ''' which matches the _ValIRRFretido_aic_W field in AggregateClause.
            ''' </summary>
            Public ReadOnly Property ValIRRFretido_aic() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValIRRFretido_aic", Parameters.ValIRRFretido_aic, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIRPJpagar_aic() As WhereParameter
                Get
                    ' The column string and Parameters member must stay in step here too. The
                    ' mixed casing of "pagar" has to match on both sides.
                    Dim where As WhereParameter = New WhereParameter("ValIRPJpagar_aic", Parameters.ValIRPJpagar_aic, WhereParameter.Operand.Equal)
                    ' Nothing here checks _clause or its _entity for Nothing; the getter uses them
                    ' directly. The tear-off must therefore belong to a clause that already holds
                    ' an entity before any property is read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValTotBaseCSLL_aic starts the CSLL group. Its getter has the same structure as the
            ''' IRPJ ones above and differs only in the name string and the Parameters member.
            ''' </summary>
            Public ReadOnly Property ValTotBaseCSLL_aic() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotBaseCSLL_aic", Parameters.ValTotBaseCSLL_aic, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' PorcAliqCSLL_aic adds one Equal condition per read, through the same
            ''' Query.AddWhereParemeter path as the IRPJ rate above.
            ''' </summary>
            Public ReadOnly Property PorcAliqCSLL_aic() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PorcAliqCSLL_aic", Parameters.PorcAliqCSLL_aic, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCSLL_aic() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCSLL_aic", Parameters.ValCSLL_aic, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The spelling here is lower-case "retida", while the Cap property further down is
            ''' CapCSLLRetida_aic with a capital R. The two names are not interchangeable in the
            ''' string or the Parameters member.
            ''' </summary>
            Public ReadOnly Property ValCSLLretida_aic() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCSLLretida_aic", Parameters.ValCSLLretida_aic, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValCSLLpagar_aic is the CSLL counterpart of ValIRPJpagar_aic, and its string and
            ''' Parameters member must keep the same lower-case "pagar".
            ''' </summary>
            Public ReadOnly Property ValCSLLpagar_aic() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCSLLpagar_aic", Parameters.ValCSLLpagar_aic, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern. The default operand is Equal, so reading this gives an exact match
            ''' on the column, not a range.
            ''' </summary>
            Public ReadOnly Property UsrCad_aic() As WhereParameter
                Get
                    ' Each read of UsrCad_aic creates a new WhereParameter. Comparing two reads by
                    ' reference therefore always finds two different objects, even though both
                    ' were added to the query.
                    Dim where As WhereParameter = New WhereParameter("UsrCad_aic", Parameters.UsrCad_aic, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern. The operand is Equal even for this column, so each read asks for
            ''' an exact match.
            ''' </summary>
            Public ReadOnly Property DataCad_aic() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCad_aic", Parameters.DataCad_aic, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumCimpIRPJ_aic and NumCimpCSLL_aic are separate columns with separate Parameters
            ''' entries. Reading one adds no condition for the other.
            ''' </summary>
            Public ReadOnly Property NumCimpIRPJ_aic() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumCimpIRPJ_aic", Parameters.NumCimpIRPJ_aic, WhereParameter.Operand.Equal)
                    ' If AddWhereParemeter throws, the caller gets the exception instead of the
                    ' new WhereParameter. No state is kept between reads, so the next read starts
                    ' over with a fresh object.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCimpCSLL_aic() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumCimpCSLL_aic", Parameters.NumCimpCSLL_aic, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern. One new condition is added to the query per read.
            ''' </summary>
            Public ReadOnly Property ValTotExclusao_aic() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotExclusao_aic", Parameters.ValTotExclusao_aic, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValTotCreditoIRPJ_aic starts the credit columns. These getters keep no state of
            ''' their own, so the order of reads only sets the order in which conditions reach
            ''' AddWhereParemeter.
            ''' </summary>
            Public ReadOnly Property ValTotCreditoIRPJ_aic() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotCreditoIRPJ_aic", Parameters.ValTotCreditoIRPJ_aic, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotCreditoCSLL_aic() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValTotCreditoCSLL_aic", Parameters.ValTotCreditoCSLL_aic, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValAcumuladoCreditoIRPJ_aic and ValAcumuladoCreditoCSLL_aic differ only in the tax
            ''' suffix. Building one getter by copying the other means changing both the string and
            ''' the Parameters member.
            ''' </summary>
            Public ReadOnly Property ValAcumuladoCreditoIRPJ_aic() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValAcumuladoCreditoIRPJ_aic", Parameters.ValAcumuladoCreditoIRPJ_aic, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValAcumuladoCreditoCSLL_aic() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValAcumuladoCreditoCSLL_aic", Parameters.ValAcumuladoCreditoCSLL_aic, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCreditoPeriodoIRPJ_aic() As WhereParameter
                Get
                    ' These properties have no setter, so a condition that is already registered
                    ' cannot be replaced through the property. Each read can only add another
                    ' condition.
                    Dim where As WhereParameter = New WhereParameter("ValCreditoPeriodoIRPJ_aic", Parameters.ValCreditoPeriodoIRPJ_aic, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCreditoPeriodoCSLL_aic() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValCreditoPeriodoCSLL_aic", Parameters.ValCreditoPeriodoCSLL_aic, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' "Retido" is written with a capital R here, while ValIRRFretido_aic above uses a
            ''' lower-case r. The string and the Parameters member of this property must both use
            ''' the capital form.
            ''' </summary>
            Public ReadOnly Property CapIRRFRetido_aic() As WhereParameter
                Get
                    ' Same pattern. This tear-off exposes the Cap columns, but AggregateClause
                    ' below only has backing fields for them and no matching properties.
                    Dim where As WhereParameter = New WhereParameter("CapIRRFRetido_aic", Parameters.CapIRRFRetido_aic, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The Cap properties build, register and return their conditions exactly as the Val
            ''' properties do. Nothing in these getters treats them differently.
            ''' </summary>
            Public ReadOnly Property CapIRPJTotal_aic() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapIRPJTotal_aic", Parameters.CapIRPJTotal_aic, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapIRPJCredito_aic() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapIRPJCredito_aic", Parameters.CapIRPJCredito_aic, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CapCSLLRetida_aic is written with a capital R in both places, unlike
            ''' ValCSLLretida_aic. Mixing the two spellings would pair one column's name with
            ''' another column's parameter.
            ''' </summary>
            Public ReadOnly Property CapCSLLRetida_aic() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapCSLLRetida_aic", Parameters.CapCSLLRetida_aic, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapCSLLTotal_aic() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapCSLLTotal_aic", Parameters.CapCSLLTotal_aic, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CapCSLLCredito_aic is the last where-property in this tear-off. A column added here
            ''' needs its own getter with the same three statements and a Parameters member of the
            ''' same name for it to reference.
            ''' </summary>
            Public ReadOnly Property CapCSLLCredito_aic() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapCSLLCredito_aic", Parameters.CapCSLLCredito_aic, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End Class

    End Class

#End Region

#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class AggregateClause

        ''' <summary>
        ''' The entity is stored as given. Nothing here checks it for Nothing, so a missing
        ''' entity is only noticed where _entity is later used.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Construction only stores the entity. No tear-off or aggregate parameter is created
            ' at this point, and all per-column work waits until a property is first read.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is created on first access and then reused, so each AggregateClause has
        ''' at most one. It receives Me so it can reach this clause's state.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' A Nothing field means the tear-off has not been requested yet.
                If _tearOff Is Nothing Then
                    ' The tear-off is created on the first column property read or the first
                    ' direct TearOff read, whichever comes first. Constructing the clause alone
                    ' never creates it.
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                ' Every column property goes through this getter rather than reading _tearOff, so
                ' the lazy creation is never skipped. Reading _tearOff directly before this getter
                ' has run would give Nothing.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read gets the parameter from TearOff and stores it. Later reads return the
        ''' same instance, so the tear-off's property runs once per clause and settings made on
        ''' the returned object stay with it.
        ''' </summary>
        Public ReadOnly Property Num_aic() As AggregateParameter
            Get
                ' The test is Is Nothing, so if TearOff.Num_aic returns Nothing, that result
                ' is not cached. The next read calls the tear-off again.
                If _Num_aic_W Is Nothing Then
                    ' On a fresh clause, _Num_aic_W is Nothing, so TearOff builds the tear-off and
                    ' TearOff.Num_aic supplies the parameter, which is then stored. A second read
                    ' finds the field set and returns it without touching TearOff.
                    _Num_aic_W = TearOff.Num_aic
                End If
                Return _Num_aic_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy caching as Num_aic. One AggregateParameter per column per clause instance.
        ''' </summary>
        Public ReadOnly Property Empresa_aic() As AggregateParameter
            Get
                ' Empresa_aic and Num_aic share the one tear-off. Whichever of them is read first
                ' creates it, and the other reuses it.
                If _Empresa_aic_W Is Nothing Then
                    _Empresa_aic_W = TearOff.Empresa_aic
                End If
                Return _Empresa_aic_W
            End Get
        End Property

        ''' <summary>
        ''' Ano_aic has its own field, so caching one column never fills another. For example,
        ''' reading Ano_aic leaves _Periodo_aic_W as Nothing until Periodo_aic is read.
        ''' </summary>
        Public ReadOnly Property Ano_aic() As AggregateParameter
            Get
                If _Ano_aic_W Is Nothing Then
                    _Ano_aic_W = TearOff.Ano_aic
                End If
                Return _Ano_aic_W
            End Get
        End Property

        Public ReadOnly Property Periodo_aic() As AggregateParameter
            Get
                If _Periodo_aic_W Is Nothing Then
                    _Periodo_aic_W = TearOff.Periodo_aic
                End If
                Return _Periodo_aic_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching. Repeated reads within one clause all refer to the one parameter object
        ''' for this column.
        ''' </summary>
        Public ReadOnly Property ValTotRecOperacional_aic() As AggregateParameter
            Get
                If _ValTotRecOperacional_aic_W Is Nothing Then
                    _ValTotRecOperacional_aic_W = TearOff.ValTotRecOperacional_aic
                End If
                Return _ValTotRecOperacional_aic_W
            End Get
        End Property

        Public ReadOnly Property ValTotRecFinanceira_aic() As AggregateParameter
            Get
                If _ValTotRecFinanceira_aic_W Is Nothing Then
                    _ValTotRecFinanceira_aic_W = TearOff.ValTotRecFinanceira_aic
                End If
                Return _ValTotRecFinanceira_aic_W
            End Get
        End Property

        ''' <summary>
        ''' A second AggregateClause built for the same entity has its own fields and its own
        ''' tear-off. Its ValTotOutrasReceitas_aic is fetched again from that tear-off rather than
        ''' shared with the first clause.
        ''' </summary>
        Public ReadOnly Property ValTotOutrasReceitas_aic() As AggregateParameter
            Get
                If _ValTotOutrasReceitas_aic_W Is Nothing Then
                    _ValTotOutrasReceitas_aic_W = TearOff.ValTotOutrasReceitas_aic
                End If
                Return _ValTotOutrasReceitas_aic_W
            End Get
        End Property

        Public ReadOnly Property ValTotBaseIRPJ_aic() As AggregateParameter
            Get
                ' The If tests only this column's field, so reading ValTotBaseIRPJ_aic before or
                ' after the other columns changes none of their fields.
                If _ValTotBaseIRPJ_aic_W Is Nothing Then
                    _ValTotBaseIRPJ_aic_W = TearOff.ValTotBaseIRPJ_aic
                End If
                Return _ValTotBaseIRPJ_aic_W
            End Get
        End Property

        Public ReadOnly Property PorcAliqIRPJ_aic() As AggregateParameter
            Get
                If _PorcAliqIRPJ_aic_W Is Nothing Then
                    _PorcAliqIRPJ_aic_W = TearOff.PorcAliqIRPJ_aic
                End If
                Return _PorcAliqIRPJ_aic_W
            End Get
        End Property

        Public ReadOnly Property ValIRPJ_aic() As AggregateParameter
            Get
                ' ValIRPJ_aic and ValTotIRPJ_aic are separate columns with separate fields. If one
                ' getter named the other's field, both properties would return whichever parameter
                ' was cached first.
                If _ValIRPJ_aic_W Is Nothing Then
                    _ValIRPJ_aic_W = TearOff.ValIRPJ_aic
                End If
                Return _ValIRPJ_aic_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching. Unlike the WhereClause property of the same name, reading this adds
        ''' nothing to the query here; it only returns the cached parameter.
        ''' </summary>
        Public ReadOnly Property PorcAliqAdicIRPJ_aic() As AggregateParameter
            Get
                If _PorcAliqAdicIRPJ_aic_W Is Nothing Then
                    _PorcAliqAdicIRPJ_aic_W = TearOff.PorcAliqAdicIRPJ_aic
                End If
                Return _PorcAliqAdicIRPJ_aic_W
            End Get
        End Property

        Public ReadOnly Property ValLimiteAdicIRPJ_aic() As AggregateParameter
            Get
                ' If TearOff.ValLimiteAdicIRPJ_aic throws, the assignment never happens and the
                ' field stays Nothing. The next read then tries the tear-off again.
                If _ValLimiteAdicIRPJ_aic_W Is Nothing Then
                    _ValLimiteAdicIRPJ_aic_W = TearOff.ValLimiteAdicIRPJ_aic
                End If
                Return _ValLimiteAdicIRPJ_aic_W
            End Get
        End Property

        Public ReadOnly Property ValAdicIRPJ_aic() As AggregateParameter
            Get
                If _ValAdicIRPJ_aic_W Is Nothing Then
                    _ValAdicIRPJ_aic_W = TearOff.ValAdicIRPJ_aic
                End If
                Return _ValAdicIRPJ_aic_W
            End Get
        End Property

        Public ReadOnly Property ValTotIRPJ_aic() As AggregateParameter
            Get
                If _ValTotIRPJ_aic_W Is Nothing Then
                    _ValTotIRPJ_aic_W = TearOff.ValTotIRPJ_aic
                End If
                Return _ValTotIRPJ_aic_W
            End Get
        End Property

        Public ReadOnly Property ValIRRFretido_aic() As AggregateParameter
            Get
                If _ValIRRFretido_aic_W Is Nothing Then
                    _ValIRRFretido_aic_W = TearOff.ValIRRFretido_aic
                End If
                Return _ValIRRFretido_aic_W
            End Get
        End Property

        Public ReadOnly Property ValIRPJpagar_aic() As AggregateParameter
            Get
                If _ValIRPJpagar_aic_W Is Nothing Then
                    _ValIRPJpagar_aic_W = TearOff.ValIRPJpagar_aic
                End If
                Return _ValIRPJpagar_aic_W
            End Get
        End Property

        Public ReadOnly Property ValTotBaseCSLL_aic() As AggregateParameter
            Get
                If _ValTotBaseCSLL_aic_W Is Nothing Then
                    _ValTotBaseCSLL_aic_W = TearOff.ValTotBaseCSLL_aic
                End If
                Return _ValTotBaseCSLL_aic_W
            End Get
        End Property

        Public ReadOnly Property PorcAliqCSLL_aic() As AggregateParameter
            Get
                If _PorcAliqCSLL_aic_W Is Nothing Then
                    _PorcAliqCSLL_aic_W = TearOff.PorcAliqCSLL_aic
                End If
                Return _PorcAliqCSLL_aic_W
            End Get
        End Property

        Public ReadOnly Property ValCSLL_aic() As AggregateParameter
            Get
                If _ValCSLL_aic_W Is Nothing Then
                    _ValCSLL_aic_W = TearOff.ValCSLL_aic
                End If
                Return _ValCSLL_aic_W
            End Get
        End Property

        Public ReadOnly Property ValCSLLretida_aic() As AggregateParameter
            Get
                If _ValCSLLretida_aic_W Is Nothing Then
                    _ValCSLLretida_aic_W = TearOff.ValCSLLretida_aic
                End If
                Return _ValCSLLretida_aic_W
            End Get
        End Property

        Public ReadOnly Property ValCSLLpagar_aic() As AggregateParameter
            Get
                If _ValCSLLpagar_aic_W Is Nothing Then
                    _ValCSLLpagar_aic_W = TearOff.ValCSLLpagar_aic
                End If
                Return _ValCSLLpagar_aic_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching pattern for the user column.
        ''' </summary>
        Public ReadOnly Property UsrCad_aic() As AggregateParameter
            Get
                If _UsrCad_aic_W Is Nothing Then
                    _UsrCad_aic_W = TearOff.UsrCad_aic
                End If
                Return _UsrCad_aic_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching pattern for the date column.
        ''' </summary>
        Public ReadOnly Property DataCad_aic() As AggregateParameter
            Get
                If _DataCad_aic_W Is Nothing Then
                    _DataCad_aic_W = TearOff.DataCad_aic
                End If
                Return _DataCad_aic_W
            End Get
        End Property

        Public ReadOnly Property NumCimpIRPJ_aic() As AggregateParameter
            Get
                If _NumCimpIRPJ_aic_W Is Nothing Then
                    _NumCimpIRPJ_aic_W = TearOff.NumCimpIRPJ_aic
                End If
                Return _NumCimpIRPJ_aic_W
            End Get
        End Property

        Public ReadOnly Property NumCimpCSLL_aic() As AggregateParameter
            Get
                If _NumCimpCSLL_aic_W Is Nothing Then
                    _NumCimpCSLL_aic_W = TearOff.NumCimpCSLL_aic
                End If
                Return _NumCimpCSLL_aic_W
            End Get
        End Property

        Public ReadOnly Property ValTotExclusao_aic() As AggregateParameter
            Get
                If _ValTotExclusao_aic_W Is Nothing Then
                    _ValTotExclusao_aic_W = TearOff.ValTotExclusao_aic
                End If
                Return _ValTotExclusao_aic_W
            End Get
        End Property

        Public ReadOnly Property ValTotCreditoIRPJ_aic() As AggregateParameter
            Get
                If _ValTotCreditoIRPJ_aic_W Is Nothing Then
                    _ValTotCreditoIRPJ_aic_W = TearOff.ValTotCreditoIRPJ_aic
                End If
                ' Once set, this field is not reset by any getter here, so the cached parameter
                ' stays for as long as the clause instance does.
                Return _ValTotCreditoIRPJ_aic_W
            End Get
        End Property

        Public ReadOnly Property ValTotCreditoCSLL_aic() As AggregateParameter
            Get
                If _ValTotCreditoCSLL_aic_W Is Nothing Then
                    _ValTotCreditoCSLL_aic_W = TearOff.ValTotCreditoCSLL_aic
                End If
                Return _ValTotCreditoCSLL_aic_W
            End Get
        End Property

        ''' <summary>
        ''' The value is fetched through the TearOff property and not through _tearOff, so this
        ''' works even when it is the first read on a new clause.
        ''' </summary>
        Public ReadOnly Property ValAcumuladoCreditoIRPJ_aic() As AggregateParameter
            Get
                If _ValAcumuladoCreditoIRPJ_aic_W Is Nothing Then
                    _ValAcumuladoCreditoIRPJ_aic_W = TearOff.ValAcumuladoCreditoIRPJ_aic
                End If
                Return _ValAcumuladoCreditoIRPJ_aic_W
            End Get
        End Property

        Public ReadOnly Property ValAcumuladoCreditoCSLL_aic() As AggregateParameter
            Get
                If _ValAcumuladoCreditoCSLL_aic_W Is Nothing Then
                    _ValAcumuladoCreditoCSLL_aic_W = TearOff.ValAcumuladoCreditoCSLL_aic
                End If
                Return _ValAcumuladoCreditoCSLL_aic_W
            End Get
        End Property

        Public ReadOnly Property ValCreditoPeriodoIRPJ_aic() As AggregateParameter
            Get
                If _ValCreditoPeriodoIRPJ_aic_W Is Nothing Then
                    _ValCreditoPeriodoIRPJ_aic_W = TearOff.ValCreditoPeriodoIRPJ_aic
                End If
                Return _ValCreditoPeriodoIRPJ_aic_W
            End Get
        End Property

        ''' <summary>
        ''' Last of the cached properties. The Cap fields declared below have no property in
        ''' this class reading or writing them.
        ''' </summary>
        Public ReadOnly Property ValCreditoPeriodoCSLL_aic() As AggregateParameter
            Get
                If _ValCreditoPeriodoCSLL_aic_W Is Nothing Then
                    _ValCreditoPeriodoCSLL_aic_W = TearOff.ValCreditoPeriodoCSLL_aic
                End If
                Return _ValCreditoPeriodoCSLL_aic_W
            End Get
        End Property

        ''' <summary>
        ''' Each backing field starts as Nothing, meaning "not yet requested". The matching
        ''' property fills it on first read.
        ''' </summary>
        Private _Num_aic_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The explicit "= Nothing" matches the default for reference-type fields, so removing it
        ''' would not change behaviour. The initialisers run during construction, before any
        ''' property can be read, even though the fields are declared after the properties.
        ''' </summary>
        Private _Empresa_aic_W As AggregateParameter = Nothing
        Private _Ano_aic_W As AggregateParameter = Nothing
        Private _Periodo_aic_W As AggregateParameter = Nothing
        Private _ValTotRecOperacional_aic_W As AggregateParameter = Nothing
        Private _ValTotRecFinanceira_aic_W As AggregateParameter = Nothing
        Private _ValTotOutrasReceitas_aic_W As AggregateParameter = Nothing
        Private _ValTotBaseIRPJ_aic_W As AggregateParameter = Nothing
        Private _PorcAliqIRPJ_aic_W As AggregateParameter = Nothing
        Private _ValIRPJ_aic_W As AggregateParameter = Nothing
        Private _PorcAliqAdicIRPJ_aic_W As AggregateParameter = Nothing
        Private _ValLimiteAdicIRPJ_aic_W As AggregateParameter = Nothing
        Private _ValAdicIRPJ_aic_W As AggregateParameter = Nothing
        Private _ValTotIRPJ_aic_W As AggregateParameter = Nothing
        Private _ValIRRFretido_aic_W As AggregateParameter = Nothing
        Private _ValIRPJpagar_aic_W As AggregateParameter = Nothing
        Private _ValTotBaseCSLL_aic_W As AggregateParameter = Nothing
        Private _PorcAliqCSLL_aic_W As AggregateParameter = Nothing
        Private _ValCSLL_aic_W As AggregateParameter = Nothing
        Private _ValCSLLretida_aic_W As AggregateParameter = Nothing
        Private _ValCSLLpagar_aic_W As AggregateParameter = Nothing
        Private _UsrCad_aic_W As AggregateParameter = Nothing
        Private _DataCad_aic_W As AggregateParameter = Nothing
        Private _NumCimpIRPJ_aic_W As AggregateParameter = Nothing
        Private _NumCimpCSLL_aic_W As AggregateParameter = Nothing
        Private _ValTotExclusao_aic_W As AggregateParameter = Nothing
        Private _ValTotCreditoIRPJ_aic_W As AggregateParameter = Nothing
        Private _ValTotCreditoCSLL_aic_W As AggregateParameter = Nothing
        Private _ValAcumuladoCreditoIRPJ_aic_W As AggregateParameter = Nothing
        Private _ValAcumuladoCreditoCSLL_aic_W As AggregateParameter = Nothing
        Private _ValCreditoPeriodoIRPJ_aic_W As AggregateParameter = Nothing
        Private _ValCreditoPeriodoCSLL_aic_W As AggregateParameter = Nothing
        Private _CapIRRFRetido_aic_W As AggregateParameter = Nothing
        Private _CapIRPJTotal_aic_W As AggregateParameter = Nothing
        Private _CapIRPJCredito_aic_W As AggregateParameter = Nothing
        Private _CapCSLLRetida_aic_W As AggregateParameter = Nothing
        Private _CapCSLLTotal_aic_W As AggregateParameter = Nothing
        Private _CapCSLLCredito_aic_W As AggregateParameter = Nothing


        ''' <summary>
        ''' Assigned only in the constructor in this class. It is stored here alongside the
        ''' lazily created tear-off.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Stays Nothing until TearOff is first read. After that it holds the single tear-off
        ''' for this clause.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region 'Aggregate Clause

End Class
