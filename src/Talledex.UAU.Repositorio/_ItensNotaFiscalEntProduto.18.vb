' Builds aggregate and grouping column parameters for the item entity's query in two layers. The
' nested AggregateClause exposes read-only properties that each cache one AggregateParameter in a
' backing field, filling it on the first read from the matching property of TearOff. The
' TearOffAggregateParameter getters do the actual work: each builds a parameter from a column-name
' string and the matching Parameters entry, hands it to the entity query's AddAggregateParameter
' and returns it. AggregateClauseReset returns the clause to an empty state by nulling its cached
' fields and flushing the query's aggregate list. After a reset, any column read again registers a
' fresh parameter.
#Region "Using statements"

Imports Talledex.UAU.DAL

#End Region

Partial Public MustInherit Class _ItensNotaFiscalEntProduto
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class AggregateClause

        ''' <summary>
        ''' Exposes the ValBaseCBSIBS_infep column for aggregation or grouping. The parameter is
        ''' created and registered on the first read, and the same instance is returned after that.
        ''' </summary>
        Public ReadOnly Property ValBaseCBSIBS_infep() As AggregateParameter
            Get
                ' This cache check matters because each read of the tear-off property adds a new
                ' parameter to the query. Without it, reading this property twice would register
                ' the column twice.
                If _ValBaseCBSIBS_infep_W Is Nothing Then
                    ' Creation and registration happen together in the tear-off. This field keeps
                    ' the resulting instance until AggregateClauseReset sets it back to Nothing.
                    _ValBaseCBSIBS_infep_W = TearOff.ValBaseCBSIBS_infep
                End If
                ' After the first read, each read skips the If block and hands back the object the
                ' tear-off registered. That first read is the only one that touches the query's
                ' aggregate list.
                Return _ValBaseCBSIBS_infep_W
            End Get
        End Property

        ''' <summary>
        ''' Uses the same lazy, register-once pattern as ValBaseCBSIBS_infep, here for the
        ''' ValCBS_infep column.
        ''' </summary>
        Public ReadOnly Property ValCBS_infep() As AggregateParameter
            Get
                ' Nothing means no parameter has been registered for this column since the clause
                ' was created or last reset.
                If _ValCBS_infep_W Is Nothing Then
                    ' Worked case: the first read finds the field Nothing, so the tear-off builds
                    ' one parameter and adds it to the query. A second read skips this line and
                    ' returns the stored object, so the query holds one ValCBS_infep entry instead
                    ' of two.
                    _ValCBS_infep_W = TearOff.ValCBS_infep
                End If
                ' Two reads before a reset return the same reference, so callers can compare them
                ' by identity. After AggregateClauseReset the next read goes through the tear-off
                ' again and yields a different instance.
                Return _ValCBS_infep_W
            End Get
        End Property

        ''' <summary>
        ''' Uses the same register-once pattern for the ValIBSUF_infep column.
        ''' </summary>
        Public ReadOnly Property ValIBSUF_infep() As AggregateParameter
            Get
                ' ValIBSUF_infep and ValIBSMunicipio_infep each have their own field. Registering
                ' one leaves the other's field Nothing and its column out of the query until that
                ' property is read.
                If _ValIBSUF_infep_W Is Nothing Then
                    ' Reading TearOff.ValIBSUF_infep directly instead of this property would
                    ' register the column again even while this field is set. The tear-off getters
                    ' never look at or update the clause's cached fields.
                    _ValIBSUF_infep_W = TearOff.ValIBSUF_infep
                End If
                ' Three reads in a row add one parameter. The first read registers and stores it,
                ' and the second and third return the stored reference.
                Return _ValIBSUF_infep_W
            End Get
        End Property

        ''' <summary>
        ''' Uses the same register-once pattern for the ValIBSMunicipio_infep column.
        ''' </summary>
        Public ReadOnly Property ValIBSMunicipio_infep() As AggregateParameter
            Get
                ' If the tear-off getter throws, for example because the entity's query is
                ' Nothing, the assignment below never runs and the field stays Nothing. A later
                ' read then tries the registration again.
                If _ValIBSMunicipio_infep_W Is Nothing Then
                    ' The field stores whatever the tear-off returned, and the tear-off getters
                    ' return the same object they passed to AddAggregateParameter. The cache and
                    ' the query therefore refer to one parameter.
                    _ValIBSMunicipio_infep_W = TearOff.ValIBSMunicipio_infep
                End If
                ' AggregateClauseReset both flushes the query and nulls this field. The read after
                ' a reset therefore registers afresh instead of returning a parameter the query no
                ' longer lists.
                Return _ValIBSMunicipio_infep_W
            End Get
        End Property

        ''' <summary>
        ''' Uses the same register-once pattern for the PorcentReducaoCBS_infep column.
        ''' </summary>
        Public ReadOnly Property PorcentReducaoCBS_infep() As AggregateParameter
            Get
                ' A caller cannot ask whether this column is selected without selecting it. The
                ' first read registers the column whether or not the caller goes on to use the
                ' returned value.
                If _PorcentReducaoCBS_infep_W Is Nothing Then
                    _PorcentReducaoCBS_infep_W = TearOff.PorcentReducaoCBS_infep
                End If
                Return _PorcentReducaoCBS_infep_W
            End Get
        End Property

        ''' <summary>
        ''' Uses the same register-once pattern for the PorcentReducaoIBS_infep column.
        ''' </summary>
        Public ReadOnly Property PorcentReducaoIBS_infep() As AggregateParameter
            Get
                ' Because this property and PorcentReducaoCBS_infep are separate, grouping by one
                ' reduction column does not register the other.
                If _PorcentReducaoIBS_infep_W Is Nothing Then
                    _PorcentReducaoIBS_infep_W = TearOff.PorcentReducaoIBS_infep
                End If
                Return _PorcentReducaoIBS_infep_W
            End Get
        End Property


        ''' <summary>
        ''' Forgets every cached aggregate parameter and empties the query's pending aggregate list.
        ''' The next query then starts with no aggregate or grouping columns selected, and later
        ''' property reads register fresh parameters.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' The fields must be cleared as well as flushed. A field left set would keep returning
            ' its old parameter without AddAggregateParameter running again, so that column would
            ' silently be left out of the next aggregate query.
            _Empresa_infep_W = Nothing
            ' Each assignment only drops the clause's reference, so the order of these lines
            ' carries no meaning. A caller still holding a parameter returned before the reset
            ' keeps that object, but the clause stops handing it out.
            _NumNfe_infep_W = Nothing
            _Num_infep_W = Nothing
            _NumProd_infep_W = Nothing
            _DescrProd_infep_W = Nothing
            _Unid_infep_W = Nothing
            _Qtde_infep_W = Nothing
            _ValUnit_infep_W = Nothing
            _PorcDescProd_infep_W = Nothing
            _ValTotProd_infep_W = Nothing
            _PorcIPI_Infep_W = Nothing
            _ValIpi_infep_W = Nothing
            _IpiIncideICMS_infep_W = Nothing
            _PorcICMS_Infep_W = Nothing
            _PorcReduc_Infep_W = Nothing
            _ValBaseIcms_Infep_W = Nothing
            _ValIcmsProd_infep_W = Nothing
            _St_infep_W = Nothing
            _ClassFisc_infep_W = Nothing
            _ValOutras_infep_W = Nothing
            _ValIsenta_infep_W = Nothing
            _NCM_infep_W = Nothing
            ' The list has to be kept in step with the caching properties by hand. Nothing loops
            ' over the fields or discovers them, so each _W field is cleared only if it is written
            ' out here.
            _CFOP_infep_W = Nothing
            _CreditaIPI_infep_W = Nothing
            _PorcReducIPI_infep_W = Nothing
            _ValBaseIPI_infep_W = Nothing
            _ValOutrasIPI_infep_W = Nothing
            _ValIsentaIPI_infep_W = Nothing
            _ValFrete_infep_W = Nothing
            _ValSeguro_infep_W = Nothing
            _ValDespAcess_infep_W = Nothing
            _ValDesconto_infep_W = Nothing
            _ValBaseICMSFrete_infep_W = Nothing
            _ValICMSFrete_infep_W = Nothing
            _ValOutrasFrete_infep_W = Nothing
            _ValIsentaFrete_infep_W = Nothing
            _ValBaseICMSSeguro_infep_W = Nothing
            _ValICMSSeguro_infep_W = Nothing
            _ValOutrasSeguro_infep_W = Nothing
            _ValIsentaSeguro_infep_W = Nothing
            _ValBaseICMSDespAcess_infep_W = Nothing
            _ValICMSDespAcess_infep_W = Nothing
            _ValOutrasDespAcess_infep_W = Nothing
            _ValIsentaDespAcess_infep_W = Nothing
            _ValBaseICMSSub_infep_W = Nothing
            _ValICMSSub_infep_W = Nothing
            _PorcICMSSub_infep_W = Nothing
            _Tipo_infep_W = Nothing
            _NumSTPis_infep_W = Nothing
            _NumSTCofins_infep_W = Nothing
            _ValBasePisCredito_infep_W = Nothing
            _PorcPisCredito_infep_W = Nothing
            _ValPisCredito_infep_W = Nothing
            _ValBaseCofinsCredito_infep_W = Nothing
            _PorcCofinsCredito_infep_W = Nothing
            _ValCofinsCredito_infep_W = Nothing
            _NaturezaCredito_infep_W = Nothing
            _STPis_infep_W = Nothing
            _STCofins_infep_W = Nothing
            _NumSTIcms_infep_W = Nothing
            _ValTotBaseICMS_infep_W = Nothing
            _ValTotICMS_infep_W = Nothing
            _ValTotOutras_infep_W = Nothing
            _ValTotIsenta_infep_W = Nothing
            _CodigoEAN_infep_W = Nothing
            _ModalidadeBaseICMS_infep_W = Nothing
            _ModalidadeBaseICMSSub_infep_W = Nothing
            _PorcMargemICMSSub_infep_W = Nothing
            _PorcReducICMSSub_infep_W = Nothing
            _StIPI_infep_W = Nothing
            _MotivoDesoneracaoICMS_infep_W = Nothing
            _CodNatOper_infep_W = Nothing
            _NumSTIpi_infep_W = Nothing
            _NumApi_infep_W = Nothing
            _CEST_infep_W = Nothing
            _NumCSOSN_infep_W = Nothing
            _CSOSN_infep_W = Nothing
            _OrigemProduto_infep_W = Nothing
            _PorcCreditoSimplesNacional_infep_W = Nothing
            _ValCreditoSimplesNacional_infep_W = Nothing
            _ValBaseIPIFrete_infep_W = Nothing
            _ValIPIFrete_infep_W = Nothing
            _ValOutrasIPIFrete_infep_W = Nothing
            _ValIsentaIPIFrete_infep_W = Nothing
            _ValBaseIPISeguro_infep_W = Nothing
            _ValIPISeguro_infep_W = Nothing
            _ValOutrasIPISeguro_infep_W = Nothing
            _ValIsentaIPISeguro_infep_W = Nothing
            _ValBaseIPIDespAcess_infep_W = Nothing
            _ValIPIDespAcess_infep_W = Nothing
            _ValOutrasIPIDespAcess_infep_W = Nothing
            _ValIsentaIPIDespAcess_infep_W = Nothing
            _ValTotBaseIPI_infep_W = Nothing
            _ValTotIPI_infep_W = Nothing
            _ValTotOutrasIPI_infep_W = Nothing
            _ValTotIsentaIPI_infep_W = Nothing
            _NumMscPlc_infep_W = Nothing
            _AnoPlc_infep_W = Nothing
            _ContaPlc_infep_W = Nothing
            ' The CBS and IBS columns are cleared the same way as the older tax columns. Any
            ' column that gains a caching property on the clause also needs its own line in this
            ' list, or its parameter survives a reset.
            _STCBS_infep_W = Nothing
            _NumSTCBS_infep_W = Nothing
            _ClassTribCBS_infep_W = Nothing
            _NumCTCBS_infep_W = Nothing
            _PorcCBS_infep_W = Nothing
            _PorcCBSEfetiva_infep_W = Nothing
            _PorcIBSUF_infep_W = Nothing
            _PorcIBSUFEfetiva_infep_W = Nothing
            _PorcIBSMunicipio_infep_W = Nothing
            _PorcIBSMunicipioEfetiva_infep_W = Nothing
            ' The six fields from here down back the caching properties at the top of this class.
            ' Nulling them makes each property's Nothing check true again, so the next read goes
            ' through the tear-off and registers a new parameter.
            _ValBaseCBSIBS_infep_W = Nothing
            _ValCBS_infep_W = Nothing
            _ValIBSUF_infep_W = Nothing
            _ValIBSMunicipio_infep_W = Nothing
            _PorcentReducaoCBS_infep_W = Nothing
            _PorcentReducaoIBS_infep_W = Nothing
            ' Nulling the fields alone is not enough. Parameters registered earlier were added to
            ' the query's list and would otherwise still take part in the next aggregate query.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Keeps the owning clause so that every property can reach the entity's query through
            ''' it. The clause must already have its entity set, because each property getter
            ''' dereferences _clause._entity.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                ' The clause reference is the tear-off's only state. Through it the tear-off and
                ' the clause reach one entity and one query, so parameters added here are the same
                ' ones AggregateClauseReset later flushes.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' These properties do not cache, unlike the clause properties. Every read builds a new
            ''' parameter and adds it to the query, so reach them through the clause's caching
            ''' properties to avoid duplicate registrations.
            ''' </summary>
            Public ReadOnly Property Empresa_infep() As AggregateParameter
                Get
                    ' Pairs the column name, as a string, with the Parameters entry of the same
                    ' name. Every property below follows this pattern, so a renamed column needs
                    ' both the string and the Parameters member changed together.
                    Dim where As AggregateParameter = New AggregateParameter("Empresa_infep", Parameters.Empresa_infep)
                    ' Registration happens inside the getter. Any evaluation of this property,
                    ' even one made only to inspect or log it, adds another parameter to the
                    ' query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The caller receives the same object that was just handed to
                    ' AddAggregateParameter.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading this property twice adds two NumNfe_infep parameters, because the tear-off
            ''' keeps no memory of earlier reads. It neither reads nor sets the clause's cached
            ''' fields, so a caching property read afterwards would still register its own
            ''' parameter.
            ''' </summary>
            Public ReadOnly Property NumNfe_infep() As AggregateParameter
                Get
                    ' The local is named where although it holds an aggregate parameter. Each
                    ' getter declares its own local, so no value carries over from one read to the
                    ' next.
                    Dim where As AggregateParameter = New AggregateParameter("NumNfe_infep", Parameters.NumNfe_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_infep() As AggregateParameter
                Get
                    ' Each read returns a newly constructed object. Two reads of Num_infep
                    ' therefore yield two different references, even though both name the same
                    ' column.
                    Dim where As AggregateParameter = New AggregateParameter("Num_infep", Parameters.Num_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProd_infep() As AggregateParameter
                Get
                    ' If the entity or its query is Nothing, the parameter is still constructed on
                    ' this line. The next line then throws, and the object is dropped without
                    ' being registered.
                    Dim where As AggregateParameter = New AggregateParameter("NumProd_infep", Parameters.NumProd_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescrProd_infep() As AggregateParameter
                Get
                    ' Construction and registration are separate steps. An exception from the
                    ' AggregateParameter constructor therefore leaves the query unchanged.
                    Dim where As AggregateParameter = New AggregateParameter("DescrProd_infep", Parameters.DescrProd_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Unid_infep() As AggregateParameter
                Get
                    ' Worked case: reading Unid_infep and then Qtde_infep through the tear-off
                    ' adds two entries to the query, one per getter call. Each entry is built from
                    ' its own column string and Parameters entry.
                    Dim where As AggregateParameter = New AggregateParameter("Unid_infep", Parameters.Unid_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Qtde_infep", Parameters.Qtde_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValUnit_infep() As AggregateParameter
                Get
                    ' Parameters.ValUnit_infep is read on every call and not kept by the tear-off.
                    ' Each parameter built here refers to whatever that member returns at the
                    ' moment of the read.
                    Dim where As AggregateParameter = New AggregateParameter("ValUnit_infep", Parameters.ValUnit_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcDescProd_infep() As AggregateParameter
                Get
                    ' The column string is a literal with no link to the property's own name.
                    ' Renaming this property alone changes nothing in what gets registered.
                    Dim where As AggregateParameter = New AggregateParameter("PorcDescProd_infep", Parameters.PorcDescProd_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotProd_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValTotProd_infep", Parameters.ValTotProd_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcIPI_Infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcIPI_Infep", Parameters.PorcIPI_Infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIpi_infep() As AggregateParameter
                Get
                    ' ValIpi_infep and PorcIPI_Infep are registered by separate getters. Each
                    ' needs its own read, and neither getter adds the other's column.
                    Dim where As AggregateParameter = New AggregateParameter("ValIpi_infep", Parameters.ValIpi_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IpiIncideICMS_infep() As AggregateParameter
                Get
                    ' Every getter does the same three steps in the same order: build, add to the
                    ' entity's query, return. Because the add comes before the return, no
                    ' parameter from this class reaches a caller without first being handed to the
                    ' query.
                    Dim where As AggregateParameter = New AggregateParameter("IpiIncideICMS_infep", Parameters.IpiIncideICMS_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Spelled with "Infep" in the same capitalised form as the Parameters member it is
            ''' paired with.
            ''' </summary>
            Public ReadOnly Property PorcICMS_Infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcICMS_Infep", Parameters.PorcICMS_Infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcReduc_Infep() As AggregateParameter
                Get
                    ' The getter registers PorcReduc_Infep on its own and expresses no relation to
                    ' PorcICMS_Infep. Grouping by both columns takes two reads and leaves two
                    ' entries.
                    Dim where As AggregateParameter = New AggregateParameter("PorcReduc_Infep", Parameters.PorcReduc_Infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Also uses the capitalised "Infep" form, matching both the clause field and the
            ''' Parameters member.
            ''' </summary>
            Public ReadOnly Property ValBaseIcms_Infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseIcms_Infep", Parameters.ValBaseIcms_Infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIcmsProd_infep() As AggregateParameter
                Get
                    ' The query is reached through _clause._entity on every read and is not stored
                    ' by the tear-off. If the clause's entity were reassigned, later reads would
                    ' register into the new entity's query.
                    Dim where As AggregateParameter = New AggregateParameter("ValIcmsProd_infep", Parameters.ValIcmsProd_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property St_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("St_infep", Parameters.St_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ClassFisc_infep() As AggregateParameter
                Get
                    ' The getter does no validation. Whatever the AggregateParameter constructor
                    ' accepts is passed straight to AddAggregateParameter.
                    Dim where As AggregateParameter = New AggregateParameter("ClassFisc_infep", Parameters.ClassFisc_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValOutras_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValOutras_infep", Parameters.ValOutras_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIsenta_infep() As AggregateParameter
                Get
                    ' ValOutras_infep and ValIsenta_infep are registered independently. A grouping
                    ' that needs both columns costs two getter reads and leaves two entries in the
                    ' query.
                    Dim where As AggregateParameter = New AggregateParameter("ValIsenta_infep", Parameters.ValIsenta_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NCM_infep() As AggregateParameter
                Get
                    ' The getter never inspects what the query already holds, so repeated reads of
                    ' NCM_infep are not merged. Within this code, only the clause's cached fields
                    ' prevent duplicates.
                    Dim where As AggregateParameter = New AggregateParameter("NCM_infep", Parameters.NCM_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CFOP_infep() As AggregateParameter
                Get
                    ' Registration is a side effect of reading. Any expression or With block that
                    ' mentions CFOP_infep more than once registers it that many times.
                    Dim where As AggregateParameter = New AggregateParameter("CFOP_infep", Parameters.CFOP_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CreditaIPI_infep() As AggregateParameter
                Get
                    ' CreditaIPI_infep is registered exactly like the value columns around it. The
                    ' getter makes no distinction by what a column holds and leaves any typing to
                    ' the Parameters entry it passes.
                    Dim where As AggregateParameter = New AggregateParameter("CreditaIPI_infep", Parameters.CreditaIPI_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcReducIPI_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcReducIPI_infep", Parameters.PorcReducIPI_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseIPI_infep() As AggregateParameter
                Get
                    ' Each getter registers exactly one column. Selecting the IPI base, outras and
                    ' isenta columns together takes three reads, one per property.
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseIPI_infep", Parameters.ValBaseIPI_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValOutrasIPI_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValOutrasIPI_infep", Parameters.ValOutrasIPI_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIsentaIPI_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValIsentaIPI_infep", Parameters.ValIsentaIPI_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValFrete_infep() As AggregateParameter
                Get
                    ' ValFrete_infep and the ValBaseICMSFrete_infep group below have no link in
                    ' this code. Reading one never registers another.
                    Dim where As AggregateParameter = New AggregateParameter("ValFrete_infep", Parameters.ValFrete_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValSeguro_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValSeguro_infep", Parameters.ValSeguro_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDespAcess_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValDespAcess_infep", Parameters.ValDespAcess_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDesconto_infep() As AggregateParameter
                Get
                    ' Worked case: after AggregateClauseReset has flushed the query, one read of
                    ' this getter adds one entry, for ValDesconto_infep, to the emptied list.
                    Dim where As AggregateParameter = New AggregateParameter("ValDesconto_infep", Parameters.ValDesconto_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Freight, insurance and accessory-expense values each have their own base, ICMS,
            ''' outras and isenta columns. Each one is registered separately, so totals across them
            ''' need one parameter per column.
            ''' </summary>
            Public ReadOnly Property ValBaseICMSFrete_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseICMSFrete_infep", Parameters.ValBaseICMSFrete_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValICMSFrete_infep() As AggregateParameter
                Get
                    ' Worked case: totalling ValICMSFrete_infep and ValICMSSeguro_infep needs two
                    ' reads, which add two parameters. Neither read knows of the other.
                    Dim where As AggregateParameter = New AggregateParameter("ValICMSFrete_infep", Parameters.ValICMSFrete_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValOutrasFrete_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValOutrasFrete_infep", Parameters.ValOutrasFrete_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIsentaFrete_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValIsentaFrete_infep", Parameters.ValIsentaFrete_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseICMSSeguro_infep() As AggregateParameter
                Get
                    ' A tear-off keeps no count of how many parameters it has added. The only
                    ' shown way to undo these registrations is the clause's
                    ' FlushAggregateParameters call in AggregateClauseReset.
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseICMSSeguro_infep", Parameters.ValBaseICMSSeguro_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValICMSSeguro_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValICMSSeguro_infep", Parameters.ValICMSSeguro_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValOutrasSeguro_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValOutrasSeguro_infep", Parameters.ValOutrasSeguro_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIsentaSeguro_infep() As AggregateParameter
                Get
                    ' Like every getter here, ValIsentaSeguro_infep works through the clause given
                    ' to the constructor. A tear-off built for one clause cannot register into
                    ' another clause's query.
                    Dim where As AggregateParameter = New AggregateParameter("ValIsentaSeguro_infep", Parameters.ValIsentaSeguro_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseICMSDespAcess_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseICMSDespAcess_infep", Parameters.ValBaseICMSDespAcess_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValICMSDespAcess_infep() As AggregateParameter
                Get
                    ' Because registration is the last step before the return, a
                    ' NullReferenceException from the query path leaves no half-registered
                    ' parameter behind for ValICMSDespAcess_infep.
                    Dim where As AggregateParameter = New AggregateParameter("ValICMSDespAcess_infep", Parameters.ValICMSDespAcess_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValOutrasDespAcess_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValOutrasDespAcess_infep", Parameters.ValOutrasDespAcess_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIsentaDespAcess_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValIsentaDespAcess_infep", Parameters.ValIsentaDespAcess_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The ICMSSub columns are kept apart from the plain ICMS columns above. Selecting one
            ''' does not bring in the other.
            ''' </summary>
            Public ReadOnly Property ValBaseICMSSub_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseICMSSub_infep", Parameters.ValBaseICMSSub_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValICMSSub_infep() As AggregateParameter
                Get
                    ' ValICMSSub_infep builds its parameter from its own Parameters entry, not
                    ' from ValIcmsProd_infep's. The two never share a parameter object.
                    Dim where As AggregateParameter = New AggregateParameter("ValICMSSub_infep", Parameters.ValICMSSub_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcICMSSub_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcICMSSub_infep", Parameters.PorcICMSSub_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_infep() As AggregateParameter
                Get
                    ' Tipo_infep is registered the same way as every other column. The getter does
                    ' not look at what the column holds or at which parameters came before it.
                    Dim where As AggregateParameter = New AggregateParameter("Tipo_infep", Parameters.Tipo_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumSTPis_infep and STPis_infep are distinct columns with separate properties.
            ''' Grouping by one does not register the other.
            ''' </summary>
            Public ReadOnly Property NumSTPis_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumSTPis_infep", Parameters.NumSTPis_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSTCofins_infep() As AggregateParameter
                Get
                    ' NumSTCofins_infep mirrors NumSTPis_infep. It has its own getter and its own
                    ' parameter, and its read adds its own entry to the query.
                    Dim where As AggregateParameter = New AggregateParameter("NumSTCofins_infep", Parameters.NumSTCofins_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBasePisCredito_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBasePisCredito_infep", Parameters.ValBasePisCredito_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcPisCredito_infep() As AggregateParameter
                Get
                    ' The getter computes nothing from PorcPisCredito_infep,
                    ' ValBasePisCredito_infep or ValPisCredito_infep. It only names one column and
                    ' registers it.
                    Dim where As AggregateParameter = New AggregateParameter("PorcPisCredito_infep", Parameters.PorcPisCredito_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValPisCredito_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValPisCredito_infep", Parameters.ValPisCredito_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseCofinsCredito_infep() As AggregateParameter
                Get
                    ' The COFINS credit getters follow the PIS credit ones one for one. Selecting
                    ' the base, rate-style and value columns for both needs six separate reads.
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseCofinsCredito_infep", Parameters.ValBaseCofinsCredito_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcCofinsCredito_infep() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcCofinsCredito_infep", Parameters.PorcCofinsCredito_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCofinsCredito_infep() As AggregateParameter
                Get
                    ' No getter in this class computes a value. Each only constructs and registers
                    ' a parameter, so any aggregate result comes from the query that runs
                    ' afterwards.
                    Dim where As AggregateParameter = New AggregateParameter("ValCofinsCredito_infep", Parameters.ValCofinsCredito_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NaturezaCredito_infep() As AggregateParameter
                Get
                    ' A caller that needs NaturezaCredito_infep once per query should read this
                    ' getter only once, or keep the returned object. Every extra read adds another
                    ' entry.
                    Dim where As AggregateParameter = New AggregateParameter("NaturezaCredito_infep", Parameters.NaturezaCredito_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property STPis_infep() As AggregateParameter
                Get
                    ' STPis_infep is a separate column from NumSTPis_infep. Reading both registers
                    ' two parameters, and each read returns its own object.
                    Dim where As AggregateParameter = New AggregateParameter("STPis_infep", Parameters.STPis_infep)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Assigned in the constructor and read by every property. A tear-off therefore always
            ''' works against the query of the clause it was built with.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
#End Region	

    End Class
End Class
