' Gives the nested AggregateClause one read-only AggregateParameter property per column, and each
' one hands out a lazily cached object. On every read a property checks its own backing field.
' Only when that field is Nothing does it fetch the same-named member of TearOff and store it, so
' TearOff is consulted once per property unless it yields Nothing. After that, every read of a
' property returns the one stored reference, so any state held by that object is seen through
' every later read. The properties share no state with each other and need no call order, since
' each fills only its own field when first used.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ItensNotaFiscalEntProduto
    Inherits SqlClientEntity

#Region "AggregateClause"

    Partial Public Class AggregateClause

        ''' <summary>
        ''' Trace of two reads. On the first read _PorcIPI_Infep_W is Nothing, so the assignment
        ''' runs and the object taken from TearOff.PorcIPI_Infep is returned. On the second read the
        ''' field is already set, the If body is skipped and the same reference comes back. Every
        ''' property below follows these steps with its own field and its own TearOff member.
        ''' </summary>
        Public ReadOnly Property PorcIPI_Infep() As AggregateParameter
            Get
                ' The Is Nothing test is the only guard, so this getter never replaces a value it
                ' has stored. If TearOff.PorcIPI_Infep itself yields Nothing, the field stays
                ' Nothing and the next read performs the fetch again instead of remembering the
                ' empty result.
                If _PorcIPI_Infep_W Is Nothing Then
                    ' Storing before returning is what lets later reads reuse this object.
                    ' Returning TearOff.PorcIPI_Infep directly would bypass the field and hand out
                    ' whatever TearOff yields on each read, and the test above would never find a
                    ' cached value.
                    _PorcIPI_Infep_W = TearOff.PorcIPI_Infep
                End If
                ' The getter returns the field rather than TearOff, so the first read and every
                ' later read hand back the same cached reference.
                Return _PorcIPI_Infep_W
            End Get
        End Property

        ''' <summary>
        ''' The casing here (ValIpi_infep) differs from names such as ValBaseIPI_infep. Visual Basic
        ''' identifiers are case-insensitive, so a new property spelled ValIPI_infep would collide
        ''' with this one rather than become a separate member. The same holds for its field
        ''' _ValIpi_infep_W.
        ''' </summary>
        Public ReadOnly Property ValIpi_infep() As AggregateParameter
            Get
                If _ValIpi_infep_W Is Nothing Then
                    _ValIpi_infep_W = TearOff.ValIpi_infep
                End If
                Return _ValIpi_infep_W
            End Get
        End Property

        ''' <summary>
        ''' Each property reads and writes only its own _..._W field. If a property were paired with
        ''' another property's field, both would return one shared object, and whichever was read
        ''' first would decide what the two give back.
        ''' </summary>
        Public ReadOnly Property IpiIncideICMS_infep() As AggregateParameter
            Get
                ' When this getter is copied for a new column, three names must change together:
                ' the field in the test, the field in the assignment, and the TearOff member.
                ' Leaving any one of them unchanged ties the new property to another column's
                ' object or cache.
                If _IpiIncideICMS_infep_W Is Nothing Then
                    _IpiIncideICMS_infep_W = TearOff.IpiIncideICMS_infep
                End If
                Return _IpiIncideICMS_infep_W
            End Get
        End Property

        ''' <summary>
        ''' No getter depends on another having been read, so callers may touch any subset of these
        ''' properties in any order. A property that is never read leaves its field Nothing and
        ''' never reads its TearOff member at all.
        ''' </summary>
        Public ReadOnly Property PorcICMS_Infep() As AggregateParameter
            Get
                If _PorcICMS_Infep_W Is Nothing Then
                    _PorcICMS_Infep_W = TearOff.PorcICMS_Infep
                End If
                Return _PorcICMS_Infep_W
            End Get
        End Property

        ''' <summary>
        ''' Worked count: if a caller reads PorcReduc_Infep three times, TearOff.PorcReduc_Infep is
        ''' read once, on the first call, provided it returned something other than Nothing. The
        ''' second and third calls go straight to the Return.
        ''' </summary>
        Public ReadOnly Property PorcReduc_Infep() As AggregateParameter
            Get
                If _PorcReduc_Infep_W Is Nothing Then
                    _PorcReduc_Infep_W = TearOff.PorcReduc_Infep
                End If
                Return _PorcReduc_Infep_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing in this getter clears _ValBaseIcms_Infep_W. Once filled, the first object
        ''' fetched is the one returned by every later read through the same AggregateClause.
        ''' </summary>
        Public ReadOnly Property ValBaseIcms_Infep() As AggregateParameter
            Get
                If _ValBaseIcms_Infep_W Is Nothing Then
                    _ValBaseIcms_Infep_W = TearOff.ValBaseIcms_Infep
                End If
                Return _ValBaseIcms_Infep_W
            End Get
        End Property

        Public ReadOnly Property ValIcmsProd_infep() As AggregateParameter
            Get
                If _ValIcmsProd_infep_W Is Nothing Then
                    _ValIcmsProd_infep_W = TearOff.ValIcmsProd_infep
                End If
                Return _ValIcmsProd_infep_W
            End Get
        End Property

        ''' <summary>
        ''' St_infep and the later StIPI_infep are distinct names with distinct fields. Each caches
        ''' its own TearOff member, and reading one leaves the other unfilled.
        ''' </summary>
        Public ReadOnly Property St_infep() As AggregateParameter
            Get
                If _St_infep_W Is Nothing Then
                    _St_infep_W = TearOff.St_infep
                End If
                Return _St_infep_W
            End Get
        End Property

        ''' <summary>
        ''' These properties are instance members, not Shared. A caller reaches ClassFisc_infep and
        ''' the others through an AggregateClause instance, and the cached object is whatever that
        ''' instance's field holds.
        ''' </summary>
        Public ReadOnly Property ClassFisc_infep() As AggregateParameter
            Get
                If _ClassFisc_infep_W Is Nothing Then
                    _ClassFisc_infep_W = TearOff.ClassFisc_infep
                End If
                Return _ClassFisc_infep_W
            End Get
        End Property

        Public ReadOnly Property ValOutras_infep() As AggregateParameter
            Get
                If _ValOutras_infep_W Is Nothing Then
                    _ValOutras_infep_W = TearOff.ValOutras_infep
                End If
                Return _ValOutras_infep_W
            End Get
        End Property

        ''' <summary>
        ''' The work is lazy, so only the properties a caller actually reads cost a TearOff access.
        ''' Reading ValIsenta_infep alone fills _ValIsenta_infep_W and leaves every other field
        ''' untouched.
        ''' </summary>
        Public ReadOnly Property ValIsenta_infep() As AggregateParameter
            Get
                If _ValIsenta_infep_W Is Nothing Then
                    _ValIsenta_infep_W = TearOff.ValIsenta_infep
                End If
                Return _ValIsenta_infep_W
            End Get
        End Property

        Public ReadOnly Property NCM_infep() As AggregateParameter
            Get
                If _NCM_infep_W Is Nothing Then
                    _NCM_infep_W = TearOff.NCM_infep
                End If
                Return _NCM_infep_W
            End Get
        End Property

        Public ReadOnly Property CFOP_infep() As AggregateParameter
            Get
                If _CFOP_infep_W Is Nothing Then
                    _CFOP_infep_W = TearOff.CFOP_infep
                End If
                Return _CFOP_infep_W
            End Get
        End Property

        ''' <summary>
        ''' The property is ReadOnly and has only a Get, so callers cannot swap in a different
        ''' AggregateParameter. In this code the field gets a value only through the first-read
        ''' fetch from TearOff.CreditaIPI_infep.
        ''' </summary>
        Public ReadOnly Property CreditaIPI_infep() As AggregateParameter
            Get
                If _CreditaIPI_infep_W Is Nothing Then
                    _CreditaIPI_infep_W = TearOff.CreditaIPI_infep
                End If
                Return _CreditaIPI_infep_W
            End Get
        End Property

        Public ReadOnly Property PorcReducIPI_infep() As AggregateParameter
            Get
                If _PorcReducIPI_infep_W Is Nothing Then
                    _PorcReducIPI_infep_W = TearOff.PorcReducIPI_infep
                End If
                Return _PorcReducIPI_infep_W
            End Get
        End Property

        Public ReadOnly Property ValBaseIPI_infep() As AggregateParameter
            Get
                If _ValBaseIPI_infep_W Is Nothing Then
                    _ValBaseIPI_infep_W = TearOff.ValBaseIPI_infep
                End If
                Return _ValBaseIPI_infep_W
            End Get
        End Property

        Public ReadOnly Property ValOutrasIPI_infep() As AggregateParameter
            Get
                If _ValOutrasIPI_infep_W Is Nothing Then
                    _ValOutrasIPI_infep_W = TearOff.ValOutrasIPI_infep
                End If
                Return _ValOutrasIPI_infep_W
            End Get
        End Property

        Public ReadOnly Property ValIsentaIPI_infep() As AggregateParameter
            Get
                If _ValIsentaIPI_infep_W Is Nothing Then
                    _ValIsentaIPI_infep_W = TearOff.ValIsentaIPI_infep
                End If
                Return _ValIsentaIPI_infep_W
            End Get
        End Property

        ''' <summary>
        ''' ValFrete_infep, ValSeguro_infep, ValDespAcess_infep and ValDesconto_infep each cache a
        ''' separate object. The later runs ending in Frete_infep, Seguro_infep and DespAcess_infep
        ''' are different members again, so no property here returns another's value.
        ''' </summary>
        Public ReadOnly Property ValFrete_infep() As AggregateParameter
            Get
                If _ValFrete_infep_W Is Nothing Then
                    _ValFrete_infep_W = TearOff.ValFrete_infep
                End If
                Return _ValFrete_infep_W
            End Get
        End Property

        Public ReadOnly Property ValSeguro_infep() As AggregateParameter
            Get
                If _ValSeguro_infep_W Is Nothing Then
                    _ValSeguro_infep_W = TearOff.ValSeguro_infep
                End If
                Return _ValSeguro_infep_W
            End Get
        End Property

        Public ReadOnly Property ValDespAcess_infep() As AggregateParameter
            Get
                If _ValDespAcess_infep_W Is Nothing Then
                    _ValDespAcess_infep_W = TearOff.ValDespAcess_infep
                End If
                Return _ValDespAcess_infep_W
            End Get
        End Property

        Public ReadOnly Property ValDesconto_infep() As AggregateParameter
            Get
                If _ValDesconto_infep_W Is Nothing Then
                    _ValDesconto_infep_W = TearOff.ValDesconto_infep
                End If
                Return _ValDesconto_infep_W
            End Get
        End Property

        ''' <summary>
        ''' The four properties ending in _Frete_infep that start here differ only in their prefix.
        ''' Each still needs its own field, because a shared one would return the first-read object
        ''' under all four names.
        ''' </summary>
        Public ReadOnly Property ValBaseICMSFrete_infep() As AggregateParameter
            Get
                If _ValBaseICMSFrete_infep_W Is Nothing Then
                    _ValBaseICMSFrete_infep_W = TearOff.ValBaseICMSFrete_infep
                End If
                Return _ValBaseICMSFrete_infep_W
            End Get
        End Property

        Public ReadOnly Property ValICMSFrete_infep() As AggregateParameter
            Get
                If _ValICMSFrete_infep_W Is Nothing Then
                    _ValICMSFrete_infep_W = TearOff.ValICMSFrete_infep
                End If
                Return _ValICMSFrete_infep_W
            End Get
        End Property

        Public ReadOnly Property ValOutrasFrete_infep() As AggregateParameter
            Get
                If _ValOutrasFrete_infep_W Is Nothing Then
                    _ValOutrasFrete_infep_W = TearOff.ValOutrasFrete_infep
                End If
                Return _ValOutrasFrete_infep_W
            End Get
        End Property

        Public ReadOnly Property ValIsentaFrete_infep() As AggregateParameter
            Get
                If _ValIsentaFrete_infep_W Is Nothing Then
                    _ValIsentaFrete_infep_W = TearOff.ValIsentaFrete_infep
                End If
                Return _ValIsentaFrete_infep_W
            End Get
        End Property

        ''' <summary>
        ''' ValBaseICMSSeguro_infep starts the matching Seguro run. It fetches
        ''' TearOff.ValBaseICMSSeguro_infep under exactly this name, so renaming the TearOff member
        ''' means renaming it in this assignment as well.
        ''' </summary>
        Public ReadOnly Property ValBaseICMSSeguro_infep() As AggregateParameter
            Get
                If _ValBaseICMSSeguro_infep_W Is Nothing Then
                    _ValBaseICMSSeguro_infep_W = TearOff.ValBaseICMSSeguro_infep
                End If
                Return _ValBaseICMSSeguro_infep_W
            End Get
        End Property

        Public ReadOnly Property ValICMSSeguro_infep() As AggregateParameter
            Get
                If _ValICMSSeguro_infep_W Is Nothing Then
                    _ValICMSSeguro_infep_W = TearOff.ValICMSSeguro_infep
                End If
                Return _ValICMSSeguro_infep_W
            End Get
        End Property

        Public ReadOnly Property ValOutrasSeguro_infep() As AggregateParameter
            Get
                If _ValOutrasSeguro_infep_W Is Nothing Then
                    _ValOutrasSeguro_infep_W = TearOff.ValOutrasSeguro_infep
                End If
                Return _ValOutrasSeguro_infep_W
            End Get
        End Property

        Public ReadOnly Property ValIsentaSeguro_infep() As AggregateParameter
            Get
                If _ValIsentaSeguro_infep_W Is Nothing Then
                    _ValIsentaSeguro_infep_W = TearOff.ValIsentaSeguro_infep
                End If
                Return _ValIsentaSeguro_infep_W
            End Get
        End Property

        ''' <summary>
        ''' Within this DespAcess run, reading ValBaseICMSDespAcess_infep fills only its own field.
        ''' ValICMSDespAcess_infep, ValOutrasDespAcess_infep and ValIsentaDespAcess_infep stay
        ''' Nothing until each is read in turn.
        ''' </summary>
        Public ReadOnly Property ValBaseICMSDespAcess_infep() As AggregateParameter
            Get
                If _ValBaseICMSDespAcess_infep_W Is Nothing Then
                    _ValBaseICMSDespAcess_infep_W = TearOff.ValBaseICMSDespAcess_infep
                End If
                Return _ValBaseICMSDespAcess_infep_W
            End Get
        End Property

        Public ReadOnly Property ValICMSDespAcess_infep() As AggregateParameter
            Get
                If _ValICMSDespAcess_infep_W Is Nothing Then
                    _ValICMSDespAcess_infep_W = TearOff.ValICMSDespAcess_infep
                End If
                Return _ValICMSDespAcess_infep_W
            End Get
        End Property

        Public ReadOnly Property ValOutrasDespAcess_infep() As AggregateParameter
            Get
                If _ValOutrasDespAcess_infep_W Is Nothing Then
                    _ValOutrasDespAcess_infep_W = TearOff.ValOutrasDespAcess_infep
                End If
                Return _ValOutrasDespAcess_infep_W
            End Get
        End Property

        Public ReadOnly Property ValIsentaDespAcess_infep() As AggregateParameter
            Get
                If _ValIsentaDespAcess_infep_W Is Nothing Then
                    _ValIsentaDespAcess_infep_W = TearOff.ValIsentaDespAcess_infep
                End If
                Return _ValIsentaDespAcess_infep_W
            End Get
        End Property

        ''' <summary>
        ''' ValBaseICMSSub_infep, ValICMSSub_infep and PorcICMSSub_infep sit apart from
        ''' ModalidadeBaseICMSSub_infep, PorcMargemICMSSub_infep and PorcReducICMSSub_infep further
        ''' down. Where a property sits in the class has no effect on what it returns.
        ''' </summary>
        Public ReadOnly Property ValBaseICMSSub_infep() As AggregateParameter
            Get
                If _ValBaseICMSSub_infep_W Is Nothing Then
                    _ValBaseICMSSub_infep_W = TearOff.ValBaseICMSSub_infep
                End If
                Return _ValBaseICMSSub_infep_W
            End Get
        End Property

        Public ReadOnly Property ValICMSSub_infep() As AggregateParameter
            Get
                If _ValICMSSub_infep_W Is Nothing Then
                    _ValICMSSub_infep_W = TearOff.ValICMSSub_infep
                End If
                Return _ValICMSSub_infep_W
            End Get
        End Property

        Public ReadOnly Property PorcICMSSub_infep() As AggregateParameter
            Get
                If _PorcICMSSub_infep_W Is Nothing Then
                    _PorcICMSSub_infep_W = TearOff.PorcICMSSub_infep
                End If
                Return _PorcICMSSub_infep_W
            End Get
        End Property

        ''' <summary>
        ''' A second read of Tipo_infep returns the reference from the first read and does not
        ''' evaluate TearOff.Tipo_infep again.
        ''' </summary>
        Public ReadOnly Property Tipo_infep() As AggregateParameter
            Get
                If _Tipo_infep_W Is Nothing Then
                    _Tipo_infep_W = TearOff.Tipo_infep
                End If
                Return _Tipo_infep_W
            End Get
        End Property

        ''' <summary>
        ''' NumSTPis_infep and the later STPis_infep are separate properties with separate caches,
        ''' and so are NumSTCofins_infep and STCofins_infep. Merging either pair onto one field
        ''' would make both names return whichever object was fetched first.
        ''' </summary>
        Public ReadOnly Property NumSTPis_infep() As AggregateParameter
            Get
                If _NumSTPis_infep_W Is Nothing Then
                    _NumSTPis_infep_W = TearOff.NumSTPis_infep
                End If
                Return _NumSTPis_infep_W
            End Get
        End Property

        Public ReadOnly Property NumSTCofins_infep() As AggregateParameter
            Get
                If _NumSTCofins_infep_W Is Nothing Then
                    _NumSTCofins_infep_W = TearOff.NumSTCofins_infep
                End If
                Return _NumSTCofins_infep_W
            End Get
        End Property

        ' CAMPOS PIS / COFINS CRÉDITO
        Public ReadOnly Property ValBasePisCredito_infep() As AggregateParameter
            Get
                ' The heading above only groups names. This getter and the other credit getters
                ' cache independently, and reading ValBasePisCredito_infep does not fill
                ' PorcPisCredito_infep or ValPisCredito_infep.
                If _ValBasePisCredito_infep_W Is Nothing Then
                    _ValBasePisCredito_infep_W = TearOff.ValBasePisCredito_infep
                End If
                Return _ValBasePisCredito_infep_W
            End Get
        End Property

        Public ReadOnly Property PorcPisCredito_infep() As AggregateParameter
            Get
                If _PorcPisCredito_infep_W Is Nothing Then
                    _PorcPisCredito_infep_W = TearOff.PorcPisCredito_infep
                End If
                Return _PorcPisCredito_infep_W
            End Get
        End Property

        Public ReadOnly Property ValPisCredito_infep() As AggregateParameter
            Get
                If _ValPisCredito_infep_W Is Nothing Then
                    _ValPisCredito_infep_W = TearOff.ValPisCredito_infep
                End If
                Return _ValPisCredito_infep_W
            End Get
        End Property

        Public ReadOnly Property ValBaseCofinsCredito_infep() As AggregateParameter
            Get
                If _ValBaseCofinsCredito_infep_W Is Nothing Then
                    _ValBaseCofinsCredito_infep_W = TearOff.ValBaseCofinsCredito_infep
                End If
                Return _ValBaseCofinsCredito_infep_W
            End Get
        End Property

        Public ReadOnly Property PorcCofinsCredito_infep() As AggregateParameter
            Get
                If _PorcCofinsCredito_infep_W Is Nothing Then
                    _PorcCofinsCredito_infep_W = TearOff.PorcCofinsCredito_infep
                End If
                Return _PorcCofinsCredito_infep_W
            End Get
        End Property

        Public ReadOnly Property ValCofinsCredito_infep() As AggregateParameter
            Get
                If _ValCofinsCredito_infep_W Is Nothing Then
                    _ValCofinsCredito_infep_W = TearOff.ValCofinsCredito_infep
                End If
                Return _ValCofinsCredito_infep_W
            End Get
        End Property

        Public ReadOnly Property NaturezaCredito_infep() As AggregateParameter
            Get
                If _NaturezaCredito_infep_W Is Nothing Then
                    _NaturezaCredito_infep_W = TearOff.NaturezaCredito_infep
                End If
                Return _NaturezaCredito_infep_W
            End Get
        End Property

        Public ReadOnly Property STPis_infep() As AggregateParameter
            Get
                If _STPis_infep_W Is Nothing Then
                    _STPis_infep_W = TearOff.STPis_infep
                End If
                Return _STPis_infep_W
            End Get
        End Property

        Public ReadOnly Property STCofins_infep() As AggregateParameter
            Get
                If _STCofins_infep_W Is Nothing Then
                    _STCofins_infep_W = TearOff.STCofins_infep
                End If
                Return _STCofins_infep_W
            End Get
        End Property

        ''' <summary>
        ''' NumSTIcms_infep sits after the credit block only by its position in the class. Its
        ''' getter does not rely on any credit property having been read first.
        ''' </summary>
        Public ReadOnly Property NumSTIcms_infep() As AggregateParameter
            Get
                If _NumSTIcms_infep_W Is Nothing Then
                    _NumSTIcms_infep_W = TearOff.NumSTIcms_infep
                End If
                Return _NumSTIcms_infep_W
            End Get
        End Property

        ' CAMPOS DE TOTALIZAÇÃO
        Public ReadOnly Property ValTotBaseICMS_infep() As AggregateParameter
            Get
                ' Despite the totals heading, ValTotBaseICMS_infep is not computed from the
                ' per-item ICMS properties. It fetches TearOff.ValTotBaseICMS_infep directly, so
                ' its object is whatever TearOff supplies under that name.
                If _ValTotBaseICMS_infep_W Is Nothing Then
                    _ValTotBaseICMS_infep_W = TearOff.ValTotBaseICMS_infep
                End If
                Return _ValTotBaseICMS_infep_W
            End Get
        End Property

        Public ReadOnly Property ValTotICMS_infep() As AggregateParameter
            Get
                If _ValTotICMS_infep_W Is Nothing Then
                    _ValTotICMS_infep_W = TearOff.ValTotICMS_infep
                End If
                Return _ValTotICMS_infep_W
            End Get
        End Property

        Public ReadOnly Property ValTotOutras_infep() As AggregateParameter
            Get
                If _ValTotOutras_infep_W Is Nothing Then
                    _ValTotOutras_infep_W = TearOff.ValTotOutras_infep
                End If
                Return _ValTotOutras_infep_W
            End Get
        End Property

        Public ReadOnly Property ValTotIsenta_infep() As AggregateParameter
            Get
                If _ValTotIsenta_infep_W Is Nothing Then
                    _ValTotIsenta_infep_W = TearOff.ValTotIsenta_infep
                End If
                Return _ValTotIsenta_infep_W
            End Get
        End Property

        Public ReadOnly Property CodigoEAN_infep() As AggregateParameter
            Get
                If _CodigoEAN_infep_W Is Nothing Then
                    _CodigoEAN_infep_W = TearOff.CodigoEAN_infep
                End If
                Return _CodigoEAN_infep_W
            End Get
        End Property

        ''' <summary>
        ''' ModalidadeBaseICMS_infep and ModalidadeBaseICMSSub_infep differ only by the Sub suffix.
        ''' Each has its own field, so the second must not be pointed at the first's field when
        ''' either is edited.
        ''' </summary>
        Public ReadOnly Property ModalidadeBaseICMS_infep() As AggregateParameter
            Get
                If _ModalidadeBaseICMS_infep_W Is Nothing Then
                    _ModalidadeBaseICMS_infep_W = TearOff.ModalidadeBaseICMS_infep
                End If
                Return _ModalidadeBaseICMS_infep_W
            End Get
        End Property

        Public ReadOnly Property ModalidadeBaseICMSSub_infep() As AggregateParameter
            Get
                If _ModalidadeBaseICMSSub_infep_W Is Nothing Then
                    _ModalidadeBaseICMSSub_infep_W = TearOff.ModalidadeBaseICMSSub_infep
                End If
                Return _ModalidadeBaseICMSSub_infep_W
            End Get
        End Property

        Public ReadOnly Property PorcMargemICMSSub_infep() As AggregateParameter
            Get
                If _PorcMargemICMSSub_infep_W Is Nothing Then
                    _PorcMargemICMSSub_infep_W = TearOff.PorcMargemICMSSub_infep
                End If
                Return _PorcMargemICMSSub_infep_W
            End Get
        End Property

        Public ReadOnly Property PorcReducICMSSub_infep() As AggregateParameter
            Get
                If _PorcReducICMSSub_infep_W Is Nothing Then
                    _PorcReducICMSSub_infep_W = TearOff.PorcReducICMSSub_infep
                End If
                Return _PorcReducICMSSub_infep_W
            End Get
        End Property

        ''' <summary>
        ''' StIPI_infep and NumSTIpi_infep below are different identifiers, even allowing for
        ''' case-insensitivity, because one has the Num prefix. Each therefore caches its own
        ''' TearOff member.
        ''' </summary>
        Public ReadOnly Property StIPI_infep() As AggregateParameter
            Get
                If _StIPI_infep_W Is Nothing Then
                    _StIPI_infep_W = TearOff.StIPI_infep
                End If
                Return _StIPI_infep_W
            End Get
        End Property

        Public ReadOnly Property MotivoDesoneracaoICMS_infep() As AggregateParameter
            Get
                If _MotivoDesoneracaoICMS_infep_W Is Nothing Then
                    _MotivoDesoneracaoICMS_infep_W = TearOff.MotivoDesoneracaoICMS_infep
                End If
                Return _MotivoDesoneracaoICMS_infep_W
            End Get
        End Property

        Public ReadOnly Property CodNatOper_infep() As AggregateParameter
            Get
                If _CodNatOper_infep_W Is Nothing Then
                    _CodNatOper_infep_W = TearOff.CodNatOper_infep
                End If
                Return _CodNatOper_infep_W
            End Get
        End Property

        Public ReadOnly Property NumSTIpi_infep() As AggregateParameter
            Get
                If _NumSTIpi_infep_W Is Nothing Then
                    _NumSTIpi_infep_W = TearOff.NumSTIpi_infep
                End If
                Return _NumSTIpi_infep_W
            End Get
        End Property

        Public ReadOnly Property NumApi_infep() As AggregateParameter
            Get
                If _NumApi_infep_W Is Nothing Then
                    _NumApi_infep_W = TearOff.NumApi_infep
                End If
                Return _NumApi_infep_W
            End Get
        End Property

        ''' <summary>
        ''' CEST_infep is filled only on first use, like the others. Code that never reads it never
        ''' touches TearOff.CEST_infep.
        ''' </summary>
        Public ReadOnly Property CEST_infep() As AggregateParameter
            Get
                If _CEST_infep_W Is Nothing Then
                    _CEST_infep_W = TearOff.CEST_infep
                End If
                Return _CEST_infep_W
            End Get
        End Property

        ''' <summary>
        ''' NumCSOSN_infep and CSOSN_infep are another Num/no-Num pair with separate fields. Reading
        ''' one leaves the other Nothing until it is read in its own right.
        ''' </summary>
        Public ReadOnly Property NumCSOSN_infep() As AggregateParameter
            Get
                If _NumCSOSN_infep_W Is Nothing Then
                    _NumCSOSN_infep_W = TearOff.NumCSOSN_infep
                End If
                Return _NumCSOSN_infep_W
            End Get
        End Property

        Public ReadOnly Property CSOSN_infep() As AggregateParameter
            Get
                If _CSOSN_infep_W Is Nothing Then
                    _CSOSN_infep_W = TearOff.CSOSN_infep
                End If
                Return _CSOSN_infep_W
            End Get
        End Property

        Public ReadOnly Property OrigemProduto_infep() As AggregateParameter
            Get
                If _OrigemProduto_infep_W Is Nothing Then
                    _OrigemProduto_infep_W = TearOff.OrigemProduto_infep
                End If
                Return _OrigemProduto_infep_W
            End Get
        End Property

        ''' <summary>
        ''' PorcCreditoSimplesNacional_infep and ValCreditoSimplesNacional_infep are independent
        ''' caches. Neither value is derived from the other here, and each comes from its own
        ''' TearOff member.
        ''' </summary>
        Public ReadOnly Property PorcCreditoSimplesNacional_infep() As AggregateParameter
            Get
                If _PorcCreditoSimplesNacional_infep_W Is Nothing Then
                    _PorcCreditoSimplesNacional_infep_W = TearOff.PorcCreditoSimplesNacional_infep
                End If
                Return _PorcCreditoSimplesNacional_infep_W
            End Get
        End Property

        Public ReadOnly Property ValCreditoSimplesNacional_infep() As AggregateParameter
            Get
                If _ValCreditoSimplesNacional_infep_W Is Nothing Then
                    _ValCreditoSimplesNacional_infep_W = TearOff.ValCreditoSimplesNacional_infep
                End If
                Return _ValCreditoSimplesNacional_infep_W
            End Get
        End Property

        ''' <summary>
        ''' This IPI Frete run mirrors the ICMS Frete run above but uses different names and fields.
        ''' Reading ValBaseIPIFrete_infep does not fill ValBaseICMSFrete_infep, and the reverse is
        ''' also true.
        ''' </summary>
        Public ReadOnly Property ValBaseIPIFrete_infep() As AggregateParameter
            Get
                If _ValBaseIPIFrete_infep_W Is Nothing Then
                    _ValBaseIPIFrete_infep_W = TearOff.ValBaseIPIFrete_infep
                End If
                Return _ValBaseIPIFrete_infep_W
            End Get
        End Property

        Public ReadOnly Property ValIPIFrete_infep() As AggregateParameter
            Get
                If _ValIPIFrete_infep_W Is Nothing Then
                    _ValIPIFrete_infep_W = TearOff.ValIPIFrete_infep
                End If
                Return _ValIPIFrete_infep_W
            End Get
        End Property

        Public ReadOnly Property ValOutrasIPIFrete_infep() As AggregateParameter
            Get
                If _ValOutrasIPIFrete_infep_W Is Nothing Then
                    _ValOutrasIPIFrete_infep_W = TearOff.ValOutrasIPIFrete_infep
                End If
                Return _ValOutrasIPIFrete_infep_W
            End Get
        End Property

        Public ReadOnly Property ValIsentaIPIFrete_infep() As AggregateParameter
            Get
                If _ValIsentaIPIFrete_infep_W Is Nothing Then
                    _ValIsentaIPIFrete_infep_W = TearOff.ValIsentaIPIFrete_infep
                End If
                Return _ValIsentaIPIFrete_infep_W
            End Get
        End Property

        Public ReadOnly Property ValBaseIPISeguro_infep() As AggregateParameter
            Get
                If _ValBaseIPISeguro_infep_W Is Nothing Then
                    _ValBaseIPISeguro_infep_W = TearOff.ValBaseIPISeguro_infep
                End If
                Return _ValBaseIPISeguro_infep_W
            End Get
        End Property

        Public ReadOnly Property ValIPISeguro_infep() As AggregateParameter
            Get
                If _ValIPISeguro_infep_W Is Nothing Then
                    _ValIPISeguro_infep_W = TearOff.ValIPISeguro_infep
                End If
                Return _ValIPISeguro_infep_W
            End Get
        End Property

        Public ReadOnly Property ValOutrasIPISeguro_infep() As AggregateParameter
            Get
                If _ValOutrasIPISeguro_infep_W Is Nothing Then
                    _ValOutrasIPISeguro_infep_W = TearOff.ValOutrasIPISeguro_infep
                End If
                Return _ValOutrasIPISeguro_infep_W
            End Get
        End Property

        Public ReadOnly Property ValIsentaIPISeguro_infep() As AggregateParameter
            Get
                If _ValIsentaIPISeguro_infep_W Is Nothing Then
                    _ValIsentaIPISeguro_infep_W = TearOff.ValIsentaIPISeguro_infep
                End If
                Return _ValIsentaIPISeguro_infep_W
            End Get
        End Property

        ''' <summary>
        ''' In the IPI DespAcess run, each of the four getters fetches its TearOff member only once
        ''' per AggregateClause, as long as that member yields something other than Nothing.
        ''' </summary>
        Public ReadOnly Property ValBaseIPIDespAcess_infep() As AggregateParameter
            Get
                If _ValBaseIPIDespAcess_infep_W Is Nothing Then
                    _ValBaseIPIDespAcess_infep_W = TearOff.ValBaseIPIDespAcess_infep
                End If
                Return _ValBaseIPIDespAcess_infep_W
            End Get
        End Property

        Public ReadOnly Property ValIPIDespAcess_infep() As AggregateParameter
            Get
                If _ValIPIDespAcess_infep_W Is Nothing Then
                    _ValIPIDespAcess_infep_W = TearOff.ValIPIDespAcess_infep
                End If
                Return _ValIPIDespAcess_infep_W
            End Get
        End Property

        Public ReadOnly Property ValOutrasIPIDespAcess_infep() As AggregateParameter
            Get
                If _ValOutrasIPIDespAcess_infep_W Is Nothing Then
                    _ValOutrasIPIDespAcess_infep_W = TearOff.ValOutrasIPIDespAcess_infep
                End If
                Return _ValOutrasIPIDespAcess_infep_W
            End Get
        End Property

        Public ReadOnly Property ValIsentaIPIDespAcess_infep() As AggregateParameter
            Get
                If _ValIsentaIPIDespAcess_infep_W Is Nothing Then
                    _ValIsentaIPIDespAcess_infep_W = TearOff.ValIsentaIPIDespAcess_infep
                End If
                Return _ValIsentaIPIDespAcess_infep_W
            End Get
        End Property

        ''' <summary>
        ''' ValTotBaseIPI_infep and the other IPI totals below fetch their own TearOff members
        ''' directly. They are not summed from the Frete, Seguro or DespAcess properties in this
        ''' class.
        ''' </summary>
        Public ReadOnly Property ValTotBaseIPI_infep() As AggregateParameter
            Get
                If _ValTotBaseIPI_infep_W Is Nothing Then
                    _ValTotBaseIPI_infep_W = TearOff.ValTotBaseIPI_infep
                End If
                Return _ValTotBaseIPI_infep_W
            End Get
        End Property

        Public ReadOnly Property ValTotIPI_infep() As AggregateParameter
            Get
                If _ValTotIPI_infep_W Is Nothing Then
                    _ValTotIPI_infep_W = TearOff.ValTotIPI_infep
                End If
                Return _ValTotIPI_infep_W
            End Get
        End Property

        Public ReadOnly Property ValTotOutrasIPI_infep() As AggregateParameter
            Get
                If _ValTotOutrasIPI_infep_W Is Nothing Then
                    _ValTotOutrasIPI_infep_W = TearOff.ValTotOutrasIPI_infep
                End If
                Return _ValTotOutrasIPI_infep_W
            End Get
        End Property

        Public ReadOnly Property ValTotIsentaIPI_infep() As AggregateParameter
            Get
                If _ValTotIsentaIPI_infep_W Is Nothing Then
                    _ValTotIsentaIPI_infep_W = TearOff.ValTotIsentaIPI_infep
                End If
                Return _ValTotIsentaIPI_infep_W
            End Get
        End Property

        ''' <summary>
        ''' NumMscPlc_infep, AnoPlc_infep and ContaPlc_infep are three independent caches, so a
        ''' caller may read any one of them without the others having been read.
        ''' </summary>
        Public ReadOnly Property NumMscPlc_infep() As AggregateParameter
            Get
                If _NumMscPlc_infep_W Is Nothing Then
                    _NumMscPlc_infep_W = TearOff.NumMscPlc_infep
                End If
                Return _NumMscPlc_infep_W
            End Get
        End Property

        Public ReadOnly Property AnoPlc_infep() As AggregateParameter
            Get
                If _AnoPlc_infep_W Is Nothing Then
                    _AnoPlc_infep_W = TearOff.AnoPlc_infep
                End If
                Return _AnoPlc_infep_W
            End Get
        End Property

        Public ReadOnly Property ContaPlc_infep() As AggregateParameter
            Get
                If _ContaPlc_infep_W Is Nothing Then
                    _ContaPlc_infep_W = TearOff.ContaPlc_infep
                End If
                Return _ContaPlc_infep_W
            End Get
        End Property

        ''' <summary>
        ''' STCBS_infep and NumSTCBS_infep below form a Num/no-Num pair with separate fields.
        ''' ClassTribCBS_infep and NumCTCBS_infep are likewise independent of each other.
        ''' </summary>
        Public ReadOnly Property STCBS_infep() As AggregateParameter
            Get
                If _STCBS_infep_W Is Nothing Then
                    _STCBS_infep_W = TearOff.STCBS_infep
                End If
                Return _STCBS_infep_W
            End Get
        End Property

        Public ReadOnly Property NumSTCBS_infep() As AggregateParameter
            Get
                If _NumSTCBS_infep_W Is Nothing Then
                    _NumSTCBS_infep_W = TearOff.NumSTCBS_infep
                End If
                Return _NumSTCBS_infep_W
            End Get
        End Property

        Public ReadOnly Property ClassTribCBS_infep() As AggregateParameter
            Get
                If _ClassTribCBS_infep_W Is Nothing Then
                    _ClassTribCBS_infep_W = TearOff.ClassTribCBS_infep
                End If
                Return _ClassTribCBS_infep_W
            End Get
        End Property

        Public ReadOnly Property NumCTCBS_infep() As AggregateParameter
            Get
                If _NumCTCBS_infep_W Is Nothing Then
                    _NumCTCBS_infep_W = TearOff.NumCTCBS_infep
                End If
                Return _NumCTCBS_infep_W
            End Get
        End Property

        ''' <summary>
        ''' PorcCBS_infep and PorcCBSEfetiva_infep are separate properties, and so are the IBS pairs
        ''' that follow. A property with the Efetiva suffix is not derived from its partner here,
        ''' because each fetches its own TearOff member.
        ''' </summary>
        Public ReadOnly Property PorcCBS_infep() As AggregateParameter
            Get
                If _PorcCBS_infep_W Is Nothing Then
                    _PorcCBS_infep_W = TearOff.PorcCBS_infep
                End If
                Return _PorcCBS_infep_W
            End Get
        End Property

        Public ReadOnly Property PorcCBSEfetiva_infep() As AggregateParameter
            Get
                If _PorcCBSEfetiva_infep_W Is Nothing Then
                    _PorcCBSEfetiva_infep_W = TearOff.PorcCBSEfetiva_infep
                End If
                Return _PorcCBSEfetiva_infep_W
            End Get
        End Property

        ''' <summary>
        ''' PorcIBSUF_infep and PorcIBSUFEfetiva_infep cache separately. Reading the plain one
        ''' leaves _PorcIBSUFEfetiva_infep_W Nothing until the Efetiva property is read.
        ''' </summary>
        Public ReadOnly Property PorcIBSUF_infep() As AggregateParameter
            Get
                If _PorcIBSUF_infep_W Is Nothing Then
                    _PorcIBSUF_infep_W = TearOff.PorcIBSUF_infep
                End If
                Return _PorcIBSUF_infep_W
            End Get
        End Property

        Public ReadOnly Property PorcIBSUFEfetiva_infep() As AggregateParameter
            Get
                If _PorcIBSUFEfetiva_infep_W Is Nothing Then
                    _PorcIBSUFEfetiva_infep_W = TearOff.PorcIBSUFEfetiva_infep
                End If
                Return _PorcIBSUFEfetiva_infep_W
            End Get
        End Property

        Public ReadOnly Property PorcIBSMunicipio_infep() As AggregateParameter
            Get
                If _PorcIBSMunicipio_infep_W Is Nothing Then
                    _PorcIBSMunicipio_infep_W = TearOff.PorcIBSMunicipio_infep
                End If
                Return _PorcIBSMunicipio_infep_W
            End Get
        End Property

        ''' <summary>
        ''' This is the last property of the nested class. A column added after it needs its own
        ''' _..._W field and a TearOff member of the same name, or the getter will not compile.
        ''' </summary>
        Public ReadOnly Property PorcIBSMunicipioEfetiva_infep() As AggregateParameter
            Get
                If _PorcIBSMunicipioEfetiva_infep_W Is Nothing Then
                    _PorcIBSMunicipioEfetiva_infep_W = TearOff.PorcIBSMunicipioEfetiva_infep
                End If
                Return _PorcIBSMunicipioEfetiva_infep_W
            End Get
        End Property


    End Class

#End Region

End Class
