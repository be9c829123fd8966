' Supplies one read-only property for each column of the _ItensNotaFiscalProduto entity, used to
' build aggregate queries over its items. Each property creates an AggregateParameter for its
' column and hands it straight to the entity's Query before returning it.
' TearOffAggregateParameter sits inside AggregateClause and reaches the entity through its _clause
' field. Control runs from a property read, through the constructor that pairs a column-name
' literal with its Parameters entry, to AddAggregateParameter on Query, and then back to the
' caller with that same object. The Query is the only state these properties change, and
' AddAggregateParameter is called once per read, in the order the caller reads them.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _ItensNotaFiscalProduto
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class AggregateClause

#Region "TearOff's"
        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Each property here reads like a plain value but has a side effect. The getter
            ''' builds a new AggregateParameter and adds it to the owning entity's Query before
            ''' returning it. Reading a property twice therefore makes two AddAggregateParameter
            ''' calls, so keep the returned object in a variable if it is needed more than once.
            ''' </summary>
            Public ReadOnly Property ValOutras_infp() As AggregateParameter
                Get
                    ' The literal passed here equals the property name, and Parameters is read
                    ' through the member of the same name. Every getter in this class keeps
                    ' these three in step, so a rename must change the property, the literal
                    ' and the Parameters member together.
                    Dim where As AggregateParameter = New AggregateParameter("ValOutras_infp", Parameters.ValOutras_infp)
                    ' Registration happens before the return. A caller that ignores the result
                    ' has still added the parameter to the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The caller gets the instance built two lines up. No second
                    ' AggregateParameter is made for the return, so the returned object is the one
                    ' passed to AddAggregateParameter.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter follows ValOutras_infp step for step and differs only in its literal and
            ''' Parameters member. Reading ValOutras_infp and then ValIsenta_infp makes two
            ''' AddAggregateParameter calls, ValOutras_infp first and ValIsenta_infp second.
            ''' </summary>
            Public ReadOnly Property ValIsenta_infp() As AggregateParameter
                Get
                    ' Visual Basic evaluates both constructor arguments before the constructor
                    ' runs. If reading the Parameters member throws, no AggregateParameter is
                    ' built and the query is left as it was.
                    Dim where As AggregateParameter = New AggregateParameter("ValIsenta_infp", Parameters.ValIsenta_infp)
                    ' The chain Me._clause._entity.Query is walked again on every read. If
                    ' _clause, _entity or Query is Nothing at that moment, a
                    ' NullReferenceException is raised after the object is built but before it is
                    ' registered or returned.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' If AddAggregateParameter throws, this Return is never reached. The caller
                    ' then sees the exception, and the AggregateParameter built above is simply
                    ' dropped.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NCM_infp, ExTIPI_infp and CFOP_infp are registered the same way as the monetary
            ''' columns. The getter never looks at a column's type, so nothing here limits which
            ''' aggregate can be applied to a code column.
            ''' </summary>
            Public ReadOnly Property NCM_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NCM_infp", Parameters.NCM_infp)
                    ' The target Query is looked up fresh on each read through _clause and _entity
                    ' and is not cached in the getter. If the entity's Query changes between two
                    ' reads, the later registration goes to whatever Query returns at that point.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading ExTIPI_infp registers nothing for NCM_infp or CFOP_infp. Covering all three
            ''' code columns takes three reads and therefore three AddAggregateParameter calls.
            ''' </summary>
            Public ReadOnly Property ExTIPI_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ExTIPI_infp", Parameters.ExTIPI_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CFOP_infp() As AggregateParameter
                Get
                    ' Each read creates a new object. A caller that reads CFOP_infp twice holds
                    ' two different AggregateParameter instances for the same column, both named
                    ' CFOP_infp, and a change made through the first is not visible through the
                    ' second.
                    Dim where As AggregateParameter = New AggregateParameter("CFOP_infp", Parameters.CFOP_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IVA_infp() As AggregateParameter
                Get
                    ' Evaluating any of these properties in a debugger watch or tooltip runs
                    ' the getter too. That registers a parameter and changes the query being
                    ' built.
                    Dim where As AggregateParameter = New AggregateParameter("IVA_infp", Parameters.IVA_infp)
                    ' Nothing checks whether IVA_infp is already registered. The getter calls
                    ' AddAggregateParameter unconditionally, so duplicates reach Query exactly as
                    ' the caller's reads produce them.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DebitaIPI_infp() As AggregateParameter
                Get
                    ' Nothing validates that the literal and the Parameters member name the same
                    ' column. If they drifted apart, the parameter would carry one name while
                    ' pointing at another column's entry, and the code would still compile and
                    ' run.
                    Dim where As AggregateParameter = New AggregateParameter("DebitaIPI_infp", Parameters.DebitaIPI_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A rate column such as PorcReducIPI_infp is read separately from its base. A
            ''' query over both a rate and its base holds two parameters, one from each read.
            ''' </summary>
            Public ReadOnly Property PorcReducIPI_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcReducIPI_infp", Parameters.PorcReducIPI_infp)
                    ' Registration order follows read order. Reading PorcReducIPI_infp and then
                    ' ValBaseIPI_infp registers PorcReducIPI_infp first, and reading them the
                    ' other way round reverses the order in which the query receives them.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValBaseIPI_infp, ValOutrasIPI_infp and ValIsentaIPI_infp have no suffix, while the
            ''' later IPI blocks add Frete, Seguro or DespAcess. A typo in a Parameters member name
            ''' fails to compile unless it matches another member. A typo in the literal compiles
            ''' and goes unnoticed.
            ''' </summary>
            Public ReadOnly Property ValBaseIPI_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseIPI_infp", Parameters.ValBaseIPI_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValOutrasIPI_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValOutrasIPI_infp", Parameters.ValOutrasIPI_infp)
                    ' ValOutrasIPI_infp is a separate column from ValOutras_infp near the top of
                    ' the class. The IPI in the name is the only thing that tells their getters
                    ' apart, so an edit to one must not be copied onto the other unchanged.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIsentaIPI_infp() As AggregateParameter
                Get
                    ' ValIsentaIPI_infp pairs with ValIsenta_infp the same way ValOutrasIPI_infp
                    ' pairs with ValOutras_infp. Each pair is two columns and needs two reads.
                    Dim where As AggregateParameter = New AggregateParameter("ValIsentaIPI_infp", Parameters.ValIsentaIPI_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValFrete_infp, ValSeguro_infp, ValDespAcess_infp and ValDesconto_infp each map
            ''' to their own column. Covering all four takes four reads and leaves four
            ''' registered parameters.
            ''' </summary>
            Public ReadOnly Property ValFrete_infp() As AggregateParameter
                Get
                    ' ValFrete_infp is separate from ValBaseICMSFrete_infp and
                    ' ValBaseIPIFrete_infp further down. Its getter never touches those columns,
                    ' so combining freight with its tax bases takes separate reads, one per
                    ' column.
                    Dim where As AggregateParameter = New AggregateParameter("ValFrete_infp", Parameters.ValFrete_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValSeguro_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValSeguro_infp", Parameters.ValSeguro_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDespAcess_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValDespAcess_infp", Parameters.ValDespAcess_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDesconto_infp() As AggregateParameter
                Get
                    ' Among these getters, ValDesconto_infp has no ICMS or IPI block of its own,
                    ' unlike freight, insurance and accessory expense. Its only registration point
                    ' is this property.
                    Dim where As AggregateParameter = New AggregateParameter("ValDesconto_infp", Parameters.ValDesconto_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The freight, insurance and accessory-expense blocks that follow each have four
            ''' columns: Base, the amount, Outras and Isenta, always in that order. The IPI
            ''' blocks further down use the same layout, so a change to one block's shape should
            ''' be mirrored in the others.
            ''' </summary>
            Public ReadOnly Property ValBaseICMSFrete_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseICMSFrete_infp", Parameters.ValBaseICMSFrete_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValICMSFrete_infp() As AggregateParameter
                Get
                    ' Only the amount column of this block carries ICMS in its name.
                    ' ValOutrasFrete_infp and ValIsentaFrete_infp belong to the ICMS block without
                    ' saying so, while their IPI counterparts further down spell out IPI.
                    Dim where As AggregateParameter = New AggregateParameter("ValICMSFrete_infp", Parameters.ValICMSFrete_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValOutrasFrete_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValOutrasFrete_infp", Parameters.ValOutrasFrete_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIsentaFrete_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValIsentaFrete_infp", Parameters.ValIsentaFrete_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseICMSSeguro_infp() As AggregateParameter
                Get
                    ' The insurance block repeats the freight block with Seguro in place of Frete.
                    ' A search-and-replace applied to one block must leave the other block's
                    ' literals and Parameters members intact, or two properties would end up
                    ' registering the same name.
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseICMSSeguro_infp", Parameters.ValBaseICMSSeguro_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValICMSSeguro_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValICMSSeguro_infp", Parameters.ValICMSSeguro_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValOutrasSeguro_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValOutrasSeguro_infp", Parameters.ValOutrasSeguro_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIsentaSeguro_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValIsentaSeguro_infp", Parameters.ValIsentaSeguro_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseICMSDespAcess_infp() As AggregateParameter
                Get
                    ' The accessory-expense block completes the third ICMS block of four. Reading
                    ' ValBaseICMSDespAcess_infp registers only that column and nothing from the
                    ' freight or insurance blocks.
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseICMSDespAcess_infp", Parameters.ValBaseICMSDespAcess_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValICMSDespAcess_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValICMSDespAcess_infp", Parameters.ValICMSDespAcess_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValOutrasDespAcess_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValOutrasDespAcess_infp", Parameters.ValOutrasDespAcess_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIsentaDespAcess_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValIsentaDespAcess_infp", Parameters.ValIsentaDespAcess_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValBaseICMSSub_infp, ValICMSSub_infp and PorcICMSSub_infp are separate from the
            ''' plain ICMS columns. Reading one set registers nothing for the other.
            ''' </summary>
            Public ReadOnly Property ValBaseICMSSub_infp() As AggregateParameter
                Get
                    ' The substitution group has Base, Val and Porc columns but no Outras or
                    ' Isenta column. So it does not follow the four-column layout of the freight,
                    ' insurance and expense blocks.
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseICMSSub_infp", Parameters.ValBaseICMSSub_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValICMSSub_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValICMSSub_infp", Parameters.ValICMSSub_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcICMSSub_infp() As AggregateParameter
                Get
                    ' PorcICMSSub_infp goes through the same construct, register and return
                    ' sequence as the amounts. The getter takes no argument, so which aggregate is
                    ' applied to a rate is left entirely to the caller.
                    Dim where As AggregateParameter = New AggregateParameter("PorcICMSSub_infp", Parameters.PorcICMSSub_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_infp() As AggregateParameter
                Get
                    ' Tipo_infp is handled like every other column. The getter neither knows nor
                    ' checks which aggregate the caller will apply to it.
                    Dim where As AggregateParameter = New AggregateParameter("Tipo_infp", Parameters.Tipo_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumSTPis_infp and STPis_infp are distinct properties bound to distinct columns,
            ''' and the same holds for the Cofins pair. Reading one does not register its
            ''' partner, so a query meant to cover both must read both.
            ''' </summary>
            Public ReadOnly Property NumSTPis_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumSTPis_infp", Parameters.NumSTPis_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSTCofins_infp() As AggregateParameter
                Get
                    ' NumSTCofins_infp is declared here, while STCofins_infp comes much further
                    ' down. Declaration order in this class has no effect on the query, because a
                    ' getter runs only when it is read and registration follows the order of
                    ' reads.
                    Dim where As AggregateParameter = New AggregateParameter("NumSTCofins_infp", Parameters.NumSTCofins_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The PIS and COFINS debit blocks each keep Base, Porc and Val as three
            ''' independent columns. Nothing here derives one from the others, so an aggregate
            ''' over Val comes straight from that column and not from Base and Porc.
            ''' </summary>
            Public ReadOnly Property ValBasePisDebito_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBasePisDebito_infp", Parameters.ValBasePisDebito_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcPisDebito_infp() As AggregateParameter
                Get
                    ' A caller that reads ValBasePisDebito_infp, PorcPisDebito_infp and
                    ' ValPisDebito_infp in that order leaves three parameters in the query, in
                    ' that same order. Reading just PorcPisDebito_infp leaves one.
                    Dim where As AggregateParameter = New AggregateParameter("PorcPisDebito_infp", Parameters.PorcPisDebito_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValPisDebito_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValPisDebito_infp", Parameters.ValPisDebito_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseCofinsDebito_infp() As AggregateParameter
                Get
                    ' The COFINS debit block mirrors the PIS block name for name, with Cofins in
                    ' place of Pis. Nothing in this class keeps the two blocks in step, so a
                    ' column added to one is not added to the other.
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseCofinsDebito_infp", Parameters.ValBaseCofinsDebito_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcCofinsDebito_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcCofinsDebito_infp", Parameters.PorcCofinsDebito_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCofinsDebito_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValCofinsDebito_infp", Parameters.ValCofinsDebito_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' CodigoEAN_infp, like CEST_infp and NCM_infp, goes through the same getter shape
            ''' as the amounts. The class treats every column alike, whatever it holds.
            ''' </summary>
            Public ReadOnly Property CodigoEAN_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodigoEAN_infp", Parameters.CodigoEAN_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ModalidadeBaseICMS_infp() As AggregateParameter
                Get
                    ' ModalidadeBaseICMS_infp and ModalidadeBaseICMSSub_infp differ only by the
                    ' Sub suffix. Swapping their literals would compile cleanly and register the
                    ' wrong name for each column.
                    Dim where As AggregateParameter = New AggregateParameter("ModalidadeBaseICMS_infp", Parameters.ModalidadeBaseICMS_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ModalidadeBaseICMSSub_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ModalidadeBaseICMSSub_infp", Parameters.ModalidadeBaseICMSSub_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The margin and reduction rates of the substitution group are two columns.
            ''' Reading PorcMargemICMSSub_infp registers nothing for PorcReducICMSSub_infp.
            ''' </summary>
            Public ReadOnly Property PorcMargemICMSSub_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcMargemICMSSub_infp", Parameters.PorcMargemICMSSub_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcReducICMSSub_infp() As AggregateParameter
                Get
                    ' PorcReducICMSSub_infp is a different column from PorcReducIPI_infp earlier
                    ' in the class. The ICMSSub and IPI parts of the names are what keep the two
                    ' getters apart.
                    Dim where As AggregateParameter = New AggregateParameter("PorcReducICMSSub_infp", Parameters.PorcReducICMSSub_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property StIPI_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("StIPI_infp", Parameters.StIPI_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MotivoDesoneracaoICMS_infp() As AggregateParameter
                Get
                    ' Like every getter here, this one takes no argument. The AggregateParameter
                    ' is built from just its name literal and its Parameters entry, with nothing
                    ' else chosen at this point.
                    Dim where As AggregateParameter = New AggregateParameter("MotivoDesoneracaoICMS_infp", Parameters.MotivoDesoneracaoICMS_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property STPis_infp() As AggregateParameter
                Get
                    ' STPis_infp sits far from NumSTPis_infp in the file. That distance has no
                    ' effect on behaviour, since each getter runs only when read.
                    Dim where As AggregateParameter = New AggregateParameter("STPis_infp", Parameters.STPis_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property STCofins_infp() As AggregateParameter
                Get
                    ' STCofins_infp and NumSTCofins_infp are a pair in the same way. Reading both
                    ' makes two AddAggregateParameter calls, in whatever order the caller reads
                    ' them.
                    Dim where As AggregateParameter = New AggregateParameter("STCofins_infp", Parameters.STCofins_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumSTIcms_infp, NumSTIpi_infp and StIPI_infp are three separate properties.
            ''' Their spelling, including the Num prefix and the letter case of StIPI, appears
            ''' identically in the literal and the Parameters member and must stay that way.
            ''' </summary>
            Public ReadOnly Property NumSTIcms_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumSTIcms_infp", Parameters.NumSTIcms_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The ValTot columns are registered as columns in their own right. This class does
            ''' not add up the per-part columns, so an aggregate over a ValTot column and the
            ''' sum of the part aggregates are read from different data.
            ''' </summary>
            Public ReadOnly Property ValTotBaseICMS_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValTotBaseICMS_infp", Parameters.ValTotBaseICMS_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotICMS_infp() As AggregateParameter
                Get
                    ' ValTotBaseICMS_infp, ValTotICMS_infp, ValTotOutras_infp and
                    ' ValTotIsenta_infp are four total columns. Each one is read and registered on
                    ' its own, just like the per-part columns.
                    Dim where As AggregateParameter = New AggregateParameter("ValTotICMS_infp", Parameters.ValTotICMS_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotOutras_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValTotOutras_infp", Parameters.ValTotOutras_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValTotIsenta_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValTotIsenta_infp", Parameters.ValTotIsenta_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodNatOper_infp() As AggregateParameter
                Get
                    ' CodNatOper_infp follows the same three steps as every other getter, so a
                    ' read here changes the query exactly as a read of an amount column does.
                    Dim where As AggregateParameter = New AggregateParameter("CodNatOper_infp", Parameters.CodNatOper_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSTIpi_infp() As AggregateParameter
                Get
                    ' NumSTIpi_infp and StIPI_infp name separate columns. Reading both makes two
                    ' AddAggregateParameter calls, one for each.
                    Dim where As AggregateParameter = New AggregateParameter("NumSTIpi_infp", Parameters.NumSTIpi_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumApi_infp() As AggregateParameter
                Get
                    ' NumApi_infp has no partner column among these getters. A single read
                    ' registers it once.
                    Dim where As AggregateParameter = New AggregateParameter("NumApi_infp", Parameters.NumApi_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CEST_infp() As AggregateParameter
                Get
                    ' CEST_infp is registered through the same shape as the amounts. Reading it
                    ' once adds exactly one parameter to the query.
                    Dim where As AggregateParameter = New AggregateParameter("CEST_infp", Parameters.CEST_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumCSOSN_infp and CSOSN_infp again pair a Num-prefixed column with a plain one.
            ''' Each read registers only its own column.
            ''' </summary>
            Public ReadOnly Property NumCSOSN_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCSOSN_infp", Parameters.NumCSOSN_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CSOSN_infp() As AggregateParameter
                Get
                    ' CSOSN_infp and NumCSOSN_infp are separate properties with separate literals.
                    ' A query meant to cover both must read both.
                    Dim where As AggregateParameter = New AggregateParameter("CSOSN_infp", Parameters.CSOSN_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property OrigemProduto_infp() As AggregateParameter
                Get
                    ' OrigemProduto_infp is treated like every other column. Its getter neither
                    ' inspects nor converts any value.
                    Dim where As AggregateParameter = New AggregateParameter("OrigemProduto_infp", Parameters.OrigemProduto_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcCreditoSimplesNacional_infp() As AggregateParameter
                Get
                    ' The Simples Nacional pair, PorcCreditoSimplesNacional_infp and
                    ' ValCreditoSimplesNacional_infp, has no base column among these getters. In
                    ' that it differs from the PIS and COFINS debit blocks, which each have Base,
                    ' Porc and Val.
                    Dim where As AggregateParameter = New AggregateParameter("PorcCreditoSimplesNacional_infp", Parameters.PorcCreditoSimplesNacional_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCreditoSimplesNacional_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValCreditoSimplesNacional_infp", Parameters.ValCreditoSimplesNacional_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The IPI freight, insurance and accessory-expense blocks follow the four-column
            ''' layout of the ICMS blocks above. Adding a column to one group does not extend
            ''' the others.
            ''' </summary>
            Public ReadOnly Property ValBaseIPIFrete_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseIPIFrete_infp", Parameters.ValBaseIPIFrete_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIPIFrete_infp() As AggregateParameter
                Get
                    ' ValIPIFrete_infp and ValICMSFrete_infp share the Frete suffix and nothing
                    ' else. Reading both registers two parameters for two different columns.
                    Dim where As AggregateParameter = New AggregateParameter("ValIPIFrete_infp", Parameters.ValIPIFrete_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValOutrasIPIFrete_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValOutrasIPIFrete_infp", Parameters.ValOutrasIPIFrete_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIsentaIPIFrete_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValIsentaIPIFrete_infp", Parameters.ValIsentaIPIFrete_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseIPISeguro_infp() As AggregateParameter
                Get
                    ' The IPI insurance block repeats the IPI freight block with Seguro in place
                    ' of Frete. Each of its four getters registers only its own column.
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseIPISeguro_infp", Parameters.ValBaseIPISeguro_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIPISeguro_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValIPISeguro_infp", Parameters.ValIPISeguro_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValOutrasIPISeguro_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValOutrasIPISeguro_infp", Parameters.ValOutrasIPISeguro_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIsentaIPISeguro_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValIsentaIPISeguro_infp", Parameters.ValIsentaIPISeguro_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValBaseIPIDespAcess_infp() As AggregateParameter
                Get
                    ' The IPI accessory-expense block is the last of the three four-column IPI
                    ' blocks. Its Base, amount, Outras and Isenta columns each need their own
                    ' read.
                    Dim where As AggregateParameter = New AggregateParameter("ValBaseIPIDespAcess_infp", Parameters.ValBaseIPIDespAcess_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIPIDespAcess_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValIPIDespAcess_infp", Parameters.ValIPIDespAcess_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValOutrasIPIDespAcess_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValOutrasIPIDespAcess_infp", Parameters.ValOutrasIPIDespAcess_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValIsentaIPIDespAcess_infp() As AggregateParameter
                Get
                    ' ValIsentaIPIDespAcess_infp closes the last IPI block. Reading the whole
                    ' block in declaration order registers its four columns in that same order.
                    Dim where As AggregateParameter = New AggregateParameter("ValIsentaIPIDespAcess_infp", Parameters.ValIsentaIPIDespAcess_infp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A new column is added as another property of this same shape, with its literal
            ''' and Parameters member matching its name. It also needs the AddAggregateParameter
            ''' call, or reading it will not touch the query.
            ''' </summary>
            Public ReadOnly Property ValTotBaseIPI_infp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValTotBaseIPI_infp", Parameters.ValTotBaseIPI_infp)
                    ' Among these getters, ValTotBaseIPI_infp has no ValTotIPI_infp,
                    ' ValTotOutrasIPI_infp or ValTotIsentaIPI_infp counterpart. So the IPI totals
                    ' here do not mirror the four ICMS totals, and this read registers only the
                    ' IPI base total.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


        End Class
#End Region

    End Class
#End Region

End Class
