' Gives this entity a set of aggregate column parameters, each built on first use and kept for the
' life of its AggregateClause. A clause is created for one business entity. The first read of any
' column property builds a single TearOffAggregateParameter around the clause. The property then
' asks that tear-off for the member with the same name and stores the answer in its own _W field.
' Later reads return the stored object, no column property has to be read before another, and none
' of the caching takes a lock.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ItensNotaFiscalProduto
    Inherits SqlClientEntity

#Region "Classe AggregateClause"

    Partial Public Class AggregateClause

        ''' <summary>
        ''' Each AggregateClause belongs to one business entity, which is set here and never
        ''' reassigned in this class. The value is stored as given, with no null check. Column
        ''' parameters are not built here; they are built only when first read through TearOff.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)

            ' Nothing else is assigned here, so constructing a clause calls no TearOff member and
            ' builds no parameter; that work waits for the first property read.
            _entity = entity
            
        End Sub
        
        ''' <summary>
        ''' One TearOffAggregateParameter serves every column property of this clause. It is built
        ''' on the first read, either directly or through any column property, so a clause whose
        ''' columns are never read never allocates one.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' Nothing is the only "not built yet" marker. After the first read, the same
                ' instance is returned for the life of the clause. The check and the assignment
                ' take no lock, so the one-instance result holds only when reads of one clause do
                ' not overlap across threads.
                If _tearOff Is Nothing Then
                    ' The tear-off is handed this clause (Me), not the stored entity.
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                ' A caller that keeps this tear-off and reads its members directly skips the
                ' per-column _W fields. Those reads neither fill a field nor are answered from
                ' one, so only reads through the column properties below use the cache.
                Return _tearOff
            End Get

        End Property

        ''' <summary>
        ''' The column properties below all follow one pattern. The first read asks TearOff for the
        ''' parameter of the same name and keeps it in the matching _W field. Every later read
        ''' returns that stored object without asking TearOff again. Because callers share that one
        ''' object, whatever one caller sets on it is still there for the next caller that reads the
        ''' same property on this clause.
        ''' </summary>
        Public ReadOnly Property Empresa_infp() As AggregateParameter
            Get
                ' The field is tested again on each read, not set by a flag. If TearOff ever hands
                ' back Nothing, the field stays Nothing, the caller gets Nothing, and the next
                ' read asks TearOff again instead of caching an empty result.
                If _Empresa_infp_W Is Nothing Then
                    ' Reading TearOff here builds the shared tear-off if this is the first column
                    ' read on the clause. The order therefore does not matter: any property can be
                    ' read first.
                    _Empresa_infp_W = TearOff.Empresa_infp
                End If
                ' The field is returned rather than the value just fetched, so the first read and
                ' every later read take the same path and hand back whatever reference the field
                ' holds at that moment.
                Return _Empresa_infp_W
            End Get
        End Property

        ''' <summary>
        ''' The getter must read the TearOff member with its own name. A copied getter that still
        ''' names another column would cache that column's parameter under this property for every
        ''' later read, with no error at compile time.
        ''' </summary>
        Public ReadOnly Property NumNf_infp() As AggregateParameter
            Get
                If _NumNf_infp_W Is Nothing Then
                    ' On a new clause, the first read of NumNf_infp reaches this line once.
                    ' Reading TearOff builds the tear-off, and its NumNf_infp result lands in
                    ' _NumNf_infp_W. A second read finds the field filled, skips both steps and
                    ' returns it.
                    _NumNf_infp_W = TearOff.NumNf_infp
                End If
                Return _NumNf_infp_W
            End Get
        End Property

        ''' <summary>
        ''' Num_infp and NumNf_infp keep separate fields, so reading one never fills the other; each
        ''' asks TearOff once for its own member.
        ''' </summary>
        Public ReadOnly Property Num_infp() As AggregateParameter
            Get
                If _Num_infp_W Is Nothing Then
                    _Num_infp_W = TearOff.Num_infp
                End If
                Return _Num_infp_W
            End Get
        End Property

        Public ReadOnly Property NumProd_infp() As AggregateParameter
            Get
                If _NumProd_infp_W Is Nothing Then
                    ' When Num_infp was read first, this line reuses the tear-off that read built;
                    ' only the lookup of the NumProd_infp member is new work.
                    _NumProd_infp_W = TearOff.NumProd_infp
                End If
                Return _NumProd_infp_W
            End Get
        End Property

        ''' <summary>
        ''' Whatever a caller sets on the DescrProd_infp object stays on it, because none of these
        ''' getters replaces a field once it is filled.
        ''' </summary>
        Public ReadOnly Property DescrProd_infp() As AggregateParameter
            Get
                If _DescrProd_infp_W Is Nothing Then
                    ' If TearOff or its member throws here, the assignment never happens. The
                    ' field stays Nothing, the exception reaches the caller, and the next read
                    ' tries again from the start.
                    _DescrProd_infp_W = TearOff.DescrProd_infp
                End If
                Return _DescrProd_infp_W
            End Get
        End Property

        Public ReadOnly Property Unid_infp() As AggregateParameter
            Get
                If _Unid_infp_W Is Nothing Then
                    _Unid_infp_W = TearOff.Unid_infp
                End If
                Return _Unid_infp_W
            End Get
        End Property

        Public ReadOnly Property Qtde_infp() As AggregateParameter
            Get
                If _Qtde_infp_W Is Nothing Then
                    ' Worked trace on a fresh clause: reading Qtde_infp twice and then
                    ' ValUnit_infp once makes one tear-off and two TearOff member reads, Qtde_infp
                    ' and then ValUnit_infp. Both Qtde_infp reads return the same object.
                    _Qtde_infp_W = TearOff.Qtde_infp
                End If
                Return _Qtde_infp_W
            End Get
        End Property

        ''' <summary>
        ''' Two threads making the first read of ValUnit_infp at the same moment can both see
        ''' Nothing and both call TearOff. The later assignment is the one left in the field, so the
        ''' two callers may hold different objects from that one round.
        ''' </summary>
        Public ReadOnly Property ValUnit_infp() As AggregateParameter
            Get
                If _ValUnit_infp_W Is Nothing Then
                    _ValUnit_infp_W = TearOff.ValUnit_infp
                End If
                Return _ValUnit_infp_W
            End Get
        End Property

        ''' <summary>
        ''' PorcDescProd_infp and ValDesconto_infp are unrelated caches here; reading either one
        ''' leaves the other field as it was.
        ''' </summary>
        Public ReadOnly Property PorcDescProd_infp() As AggregateParameter
            Get
                If _PorcDescProd_infp_W Is Nothing Then
                    _PorcDescProd_infp_W = TearOff.PorcDescProd_infp
                End If
                Return _PorcDescProd_infp_W
            End Get
        End Property

        ''' <summary>
        ''' Despite its ValTot prefix, this property sits with the item columns. Like every property
        ''' here it has its own field and TearOff member and is not linked to the ValTot group
        ''' further down.
        ''' </summary>
        Public ReadOnly Property ValTotProd_infp() As AggregateParameter
            Get
                If _ValTotProd_infp_W Is Nothing Then
                    _ValTotProd_infp_W = TearOff.ValTotProd_infp
                End If
                Return _ValTotProd_infp_W
            End Get
        End Property

        ''' <summary>
        ''' Visual Basic names ignore case, so PorcIPI_Infp, its _W field and the TearOff member
        ''' would still match if written with a lower-case infp. A second property that differs from
        ''' this one only in case would clash with it and not compile as a new member.
        ''' </summary>
        Public ReadOnly Property PorcIPI_Infp() As AggregateParameter
            Get
                If _PorcIPI_Infp_W Is Nothing Then
                    _PorcIPI_Infp_W = TearOff.PorcIPI_Infp
                End If
                Return _PorcIPI_Infp_W
            End Get
        End Property

        ''' <summary>
        ''' To the compiler, Ipi here and IPI elsewhere are the same spelling. A new ValIPI_infp
        ''' property in this class would therefore collide with this one instead of sitting beside
        ''' it.
        ''' </summary>
        Public ReadOnly Property ValIpi_infp() As AggregateParameter
            Get
                If _ValIpi_infp_W Is Nothing Then
                    _ValIpi_infp_W = TearOff.ValIpi_infp
                End If
                Return _ValIpi_infp_W
            End Get
        End Property

        ''' <summary>
        ''' IpiIncideICMS_infp is one parameter of its own; reading it neither reads nor fills the
        ''' IPI or ICMS value fields around it.
        ''' </summary>
        Public ReadOnly Property IpiIncideICMS_infp() As AggregateParameter
            Get
                If _IpiIncideICMS_infp_W Is Nothing Then
                    _IpiIncideICMS_infp_W = TearOff.IpiIncideICMS_infp
                End If
                Return _IpiIncideICMS_infp_W
            End Get
        End Property

        ''' <summary>
        ''' PorcICMS_Infp and PorcICMSSub_infp are cached apart. The Sub variant has its own field
        ''' and TearOff member, so reading this one does not prepare the other.
        ''' </summary>
        Public ReadOnly Property PorcICMS_Infp() As AggregateParameter
            Get
                If _PorcICMS_Infp_W Is Nothing Then
                    _PorcICMS_Infp_W = TearOff.PorcICMS_Infp
                End If
                Return _PorcICMS_Infp_W
            End Get
        End Property

        ''' <summary>
        ''' PorcReduc_Infp, PorcReducIPI_infp and PorcReducICMSSub_infp are three separate
        ''' properties with three fields; a change to one getter does not reach the other two.
        ''' </summary>
        Public ReadOnly Property PorcReduc_Infp() As AggregateParameter
            Get
                If _PorcReduc_Infp_W Is Nothing Then
                    _PorcReduc_Infp_W = TearOff.PorcReduc_Infp
                End If
                Return _PorcReduc_Infp_W
            End Get
        End Property

        ''' <summary>
        ''' ValBaseIcms_Infp is the per-item base, distinct from ValTotBaseICMS_infp below. The two
        ''' differ in name beyond case, so each has its own field and lookup.
        ''' </summary>
        Public ReadOnly Property ValBaseIcms_Infp() As AggregateParameter
            Get
                If _ValBaseIcms_Infp_W Is Nothing Then
                    _ValBaseIcms_Infp_W = TearOff.ValBaseIcms_Infp
                End If
                Return _ValBaseIcms_Infp_W
            End Get
        End Property

        Public ReadOnly Property ValIcmsProd_infp() As AggregateParameter
            Get
                If _ValIcmsProd_infp_W Is Nothing Then
                    _ValIcmsProd_infp_W = TearOff.ValIcmsProd_infp
                End If
                Return _ValIcmsProd_infp_W
            End Get
        End Property

        ''' <summary>
        ''' St_infp and StIPI_infp share a prefix but nothing else here: each caches its own
        ''' parameter, so reading St_infp leaves _StIPI_infp_W untouched.
        ''' </summary>
        Public ReadOnly Property St_infp() As AggregateParameter
            Get
                If _St_infp_W Is Nothing Then
                    _St_infp_W = TearOff.St_infp
                End If
                Return _St_infp_W
            End Get
        End Property

        Public ReadOnly Property ClassFisc_infp() As AggregateParameter
            Get
                If _ClassFisc_infp_W Is Nothing Then
                    _ClassFisc_infp_W = TearOff.ClassFisc_infp
                End If
                Return _ClassFisc_infp_W
            End Get
        End Property

        ''' <summary>
        ''' ValOutras_infp and ValIsenta_infp have no suffix, unlike the Frete, Seguro, DespAcess
        ''' and IPI variants further down, and each of those variants holds its own cached
        ''' parameter.
        ''' </summary>
        Public ReadOnly Property ValOutras_infp() As AggregateParameter
            Get
                If _ValOutras_infp_W Is Nothing Then
                    _ValOutras_infp_W = TearOff.ValOutras_infp
                End If
                Return _ValOutras_infp_W
            End Get
        End Property

        Public ReadOnly Property ValIsenta_infp() As AggregateParameter
            Get
                If _ValIsenta_infp_W Is Nothing Then
                    _ValIsenta_infp_W = TearOff.ValIsenta_infp
                End If
                Return _ValIsenta_infp_W
            End Get
        End Property

        ''' <summary>
        ''' NCM_infp, ExTIPI_infp and CFOP_infp follow the same lazy pattern; none of them reads or
        ''' depends on another column field.
        ''' </summary>
        Public ReadOnly Property NCM_infp() As AggregateParameter
            Get
                If _NCM_infp_W Is Nothing Then
                    _NCM_infp_W = TearOff.NCM_infp
                End If
                Return _NCM_infp_W
            End Get
        End Property

        Public ReadOnly Property ExTIPI_infp() As AggregateParameter
            Get
                If _ExTIPI_infp_W Is Nothing Then
                    _ExTIPI_infp_W = TearOff.ExTIPI_infp
                End If
                Return _ExTIPI_infp_W
            End Get
        End Property

        Public ReadOnly Property CFOP_infp() As AggregateParameter
            Get
                If _CFOP_infp_W Is Nothing Then
                    _CFOP_infp_W = TearOff.CFOP_infp
                End If
                Return _CFOP_infp_W
            End Get
        End Property

        Public ReadOnly Property IVA_infp() As AggregateParameter
            Get
                If _IVA_infp_W Is Nothing Then
                    _IVA_infp_W = TearOff.IVA_infp
                End If
                Return _IVA_infp_W
            End Get
        End Property

        Public ReadOnly Property DebitaIPI_infp() As AggregateParameter
            Get
                If _DebitaIPI_infp_W Is Nothing Then
                    _DebitaIPI_infp_W = TearOff.DebitaIPI_infp
                End If
                Return _DebitaIPI_infp_W
            End Get
        End Property

        Public ReadOnly Property PorcReducIPI_infp() As AggregateParameter
            Get
                If _PorcReducIPI_infp_W Is Nothing Then
                    _PorcReducIPI_infp_W = TearOff.PorcReducIPI_infp
                End If
                Return _PorcReducIPI_infp_W
            End Get
        End Property

        ''' <summary>
        ''' ValBaseIPI_infp and ValBaseIPIFrete_infp, the last property in the class, are separate
        ''' caches; filling one leaves the other Nothing until it is read itself.
        ''' </summary>
        Public ReadOnly Property ValBaseIPI_infp() As AggregateParameter
            Get
                If _ValBaseIPI_infp_W Is Nothing Then
                    _ValBaseIPI_infp_W = TearOff.ValBaseIPI_infp
                End If
                Return _ValBaseIPI_infp_W
            End Get
        End Property

        Public ReadOnly Property ValOutrasIPI_infp() As AggregateParameter
            Get
                If _ValOutrasIPI_infp_W Is Nothing Then
                    _ValOutrasIPI_infp_W = TearOff.ValOutrasIPI_infp
                End If
                Return _ValOutrasIPI_infp_W
            End Get
        End Property

        Public ReadOnly Property ValIsentaIPI_infp() As AggregateParameter
            Get
                If _ValIsentaIPI_infp_W Is Nothing Then
                    _ValIsentaIPI_infp_W = TearOff.ValIsentaIPI_infp
                End If
                Return _ValIsentaIPI_infp_W
            End Get
        End Property

        Public ReadOnly Property ValFrete_infp() As AggregateParameter
            Get
                If _ValFrete_infp_W Is Nothing Then
                    _ValFrete_infp_W = TearOff.ValFrete_infp
                End If
                Return _ValFrete_infp_W
            End Get
        End Property

        Public ReadOnly Property ValSeguro_infp() As AggregateParameter
            Get
                If _ValSeguro_infp_W Is Nothing Then
                    _ValSeguro_infp_W = TearOff.ValSeguro_infp
                End If
                Return _ValSeguro_infp_W
            End Get
        End Property

        Public ReadOnly Property ValDespAcess_infp() As AggregateParameter
            Get
                If _ValDespAcess_infp_W Is Nothing Then
                    _ValDespAcess_infp_W = TearOff.ValDespAcess_infp
                End If
                Return _ValDespAcess_infp_W
            End Get
        End Property

        Public ReadOnly Property ValDesconto_infp() As AggregateParameter
            Get
                If _ValDesconto_infp_W Is Nothing Then
                    _ValDesconto_infp_W = TearOff.ValDesconto_infp
                End If
                Return _ValDesconto_infp_W
            End Get
        End Property

        ''' <summary>
        ''' The Frete, Seguro and DespAcess groups each repeat a Base ICMS, ICMS, Outras and Isenta
        ''' set: twelve properties with twelve fields. No code is shared between them, so a change
        ''' to one getter must be copied to its siblings by hand.
        ''' </summary>
        Public ReadOnly Property ValBaseICMSFrete_infp() As AggregateParameter
            Get
                If _ValBaseICMSFrete_infp_W Is Nothing Then
                    _ValBaseICMSFrete_infp_W = TearOff.ValBaseICMSFrete_infp
                End If
                Return _ValBaseICMSFrete_infp_W
            End Get
        End Property

        Public ReadOnly Property ValICMSFrete_infp() As AggregateParameter
            Get
                If _ValICMSFrete_infp_W Is Nothing Then
                    _ValICMSFrete_infp_W = TearOff.ValICMSFrete_infp
                End If
                Return _ValICMSFrete_infp_W
            End Get
        End Property

        Public ReadOnly Property ValOutrasFrete_infp() As AggregateParameter
            Get
                If _ValOutrasFrete_infp_W Is Nothing Then
                    _ValOutrasFrete_infp_W = TearOff.ValOutrasFrete_infp
                End If
                Return _ValOutrasFrete_infp_W
            End Get
        End Property

        Public ReadOnly Property ValIsentaFrete_infp() As AggregateParameter
            Get
                If _ValIsentaFrete_infp_W Is Nothing Then
                    _ValIsentaFrete_infp_W = TearOff.ValIsentaFrete_infp
                End If
                Return _ValIsentaFrete_infp_W
            End Get
        End Property

        ''' <summary>
        ''' In the Seguro group, as in Frete, the names differ only by their middle word, so the
        ''' member named on the TearOff side is the one to check when editing.
        ''' </summary>
        Public ReadOnly Property ValBaseICMSSeguro_infp() As AggregateParameter
            Get
                If _ValBaseICMSSeguro_infp_W Is Nothing Then
                    _ValBaseICMSSeguro_infp_W = TearOff.ValBaseICMSSeguro_infp
                End If
                Return _ValBaseICMSSeguro_infp_W
            End Get
        End Property

        Public ReadOnly Property ValICMSSeguro_infp() As AggregateParameter
            Get
                If _ValICMSSeguro_infp_W Is Nothing Then
                    _ValICMSSeguro_infp_W = TearOff.ValICMSSeguro_infp
                End If
                Return _ValICMSSeguro_infp_W
            End Get
        End Property

        Public ReadOnly Property ValOutrasSeguro_infp() As AggregateParameter
            Get
                If _ValOutrasSeguro_infp_W Is Nothing Then
                    _ValOutrasSeguro_infp_W = TearOff.ValOutrasSeguro_infp
                End If
                Return _ValOutrasSeguro_infp_W
            End Get
        End Property

        Public ReadOnly Property ValIsentaSeguro_infp() As AggregateParameter
            Get
                If _ValIsentaSeguro_infp_W Is Nothing Then
                    _ValIsentaSeguro_infp_W = TearOff.ValIsentaSeguro_infp
                End If
                Return _ValIsentaSeguro_infp_W
            End Get
        End Property

        ''' <summary>
        ''' The DespAcess group here is separate from ValDespAcess_infp above, which is a plain
        ''' per-item column with its own field.
        ''' </summary>
        Public ReadOnly Property ValBaseICMSDespAcess_infp() As AggregateParameter
            Get
                If _ValBaseICMSDespAcess_infp_W Is Nothing Then
                    _ValBaseICMSDespAcess_infp_W = TearOff.ValBaseICMSDespAcess_infp
                End If
                Return _ValBaseICMSDespAcess_infp_W
            End Get
        End Property

        Public ReadOnly Property ValICMSDespAcess_infp() As AggregateParameter
            Get
                If _ValICMSDespAcess_infp_W Is Nothing Then
                    _ValICMSDespAcess_infp_W = TearOff.ValICMSDespAcess_infp
                End If
                Return _ValICMSDespAcess_infp_W
            End Get
        End Property

        Public ReadOnly Property ValOutrasDespAcess_infp() As AggregateParameter
            Get
                If _ValOutrasDespAcess_infp_W Is Nothing Then
                    _ValOutrasDespAcess_infp_W = TearOff.ValOutrasDespAcess_infp
                End If
                Return _ValOutrasDespAcess_infp_W
            End Get
        End Property

        Public ReadOnly Property ValIsentaDespAcess_infp() As AggregateParameter
            Get
                If _ValIsentaDespAcess_infp_W Is Nothing Then
                    _ValIsentaDespAcess_infp_W = TearOff.ValIsentaDespAcess_infp
                End If
                Return _ValIsentaDespAcess_infp_W
            End Get
        End Property

        ''' <summary>
        ''' ValBaseICMSSub_infp, ValICMSSub_infp and PorcICMSSub_infp are cached one by one, so a
        ''' caller that needs all three makes three first reads, each with its own TearOff lookup.
        ''' </summary>
        Public ReadOnly Property ValBaseICMSSub_infp() As AggregateParameter
            Get
                If _ValBaseICMSSub_infp_W Is Nothing Then
                    _ValBaseICMSSub_infp_W = TearOff.ValBaseICMSSub_infp
                End If
                Return _ValBaseICMSSub_infp_W
            End Get
        End Property

        Public ReadOnly Property ValICMSSub_infp() As AggregateParameter
            Get
                If _ValICMSSub_infp_W Is Nothing Then
                    _ValICMSSub_infp_W = TearOff.ValICMSSub_infp
                End If
                Return _ValICMSSub_infp_W
            End Get
        End Property

        Public ReadOnly Property PorcICMSSub_infp() As AggregateParameter
            Get
                If _PorcICMSSub_infp_W Is Nothing Then
                    _PorcICMSSub_infp_W = TearOff.PorcICMSSub_infp
                End If
                Return _PorcICMSSub_infp_W
            End Get
        End Property

        ''' <summary>
        ''' Tipo_infp follows the same pattern; no getter here compares or converts the parameter it
        ''' stores.
        ''' </summary>
        Public ReadOnly Property Tipo_infp() As AggregateParameter
            Get
                If _Tipo_infp_W Is Nothing Then
                    _Tipo_infp_W = TearOff.Tipo_infp
                End If
                Return _Tipo_infp_W
            End Get
        End Property

        ''' <summary>
        ''' NumSTPis_infp and STPis_infp further down are two different properties with different
        ''' fields, and the same holds for NumSTCofins_infp and STCofins_infp.
        ''' </summary>
        Public ReadOnly Property NumSTPis_infp() As AggregateParameter
            Get
                If _NumSTPis_infp_W Is Nothing Then
                    _NumSTPis_infp_W = TearOff.NumSTPis_infp
                End If
                Return _NumSTPis_infp_W
            End Get
        End Property

        Public ReadOnly Property NumSTCofins_infp() As AggregateParameter
            Get
                If _NumSTCofins_infp_W Is Nothing Then
                    _NumSTCofins_infp_W = TearOff.NumSTCofins_infp
                End If
                Return _NumSTCofins_infp_W
            End Get
        End Property

        ''' <summary>
        ''' The six Pis and Cofins Debito properties, base, rate and value for each, are
        ''' independent; reading a value column does not build its base or rate parameter.
        ''' </summary>
        Public ReadOnly Property ValBasePisDebito_infp() As AggregateParameter
            Get
                If _ValBasePisDebito_infp_W Is Nothing Then
                    _ValBasePisDebito_infp_W = TearOff.ValBasePisDebito_infp
                End If
                Return _ValBasePisDebito_infp_W
            End Get
        End Property

        Public ReadOnly Property PorcPisDebito_infp() As AggregateParameter
            Get
                If _PorcPisDebito_infp_W Is Nothing Then
                    _PorcPisDebito_infp_W = TearOff.PorcPisDebito_infp
                End If
                Return _PorcPisDebito_infp_W
            End Get
        End Property

        Public ReadOnly Property ValPisDebito_infp() As AggregateParameter
            Get
                If _ValPisDebito_infp_W Is Nothing Then
                    _ValPisDebito_infp_W = TearOff.ValPisDebito_infp
                End If
                Return _ValPisDebito_infp_W
            End Get
        End Property

        Public ReadOnly Property ValBaseCofinsDebito_infp() As AggregateParameter
            Get
                If _ValBaseCofinsDebito_infp_W Is Nothing Then
                    _ValBaseCofinsDebito_infp_W = TearOff.ValBaseCofinsDebito_infp
                End If
                Return _ValBaseCofinsDebito_infp_W
            End Get
        End Property

        Public ReadOnly Property PorcCofinsDebito_infp() As AggregateParameter
            Get
                If _PorcCofinsDebito_infp_W Is Nothing Then
                    _PorcCofinsDebito_infp_W = TearOff.PorcCofinsDebito_infp
                End If
                Return _PorcCofinsDebito_infp_W
            End Get
        End Property

        Public ReadOnly Property ValCofinsDebito_infp() As AggregateParameter
            Get
                If _ValCofinsDebito_infp_W Is Nothing Then
                    _ValCofinsDebito_infp_W = TearOff.ValCofinsDebito_infp
                End If
                Return _ValCofinsDebito_infp_W
            End Get
        End Property

        ''' <summary>
        ''' CodigoEAN_infp is stored as returned, with no check of its content.
        ''' </summary>
        Public ReadOnly Property CodigoEAN_infp() As AggregateParameter
            Get
                If _CodigoEAN_infp_W Is Nothing Then
                    _CodigoEAN_infp_W = TearOff.CodigoEAN_infp
                End If
                Return _CodigoEAN_infp_W
            End Get
        End Property

        ''' <summary>
        ''' ModalidadeBaseICMS_infp and ModalidadeBaseICMSSub_infp differ only by the Sub suffix,
        ''' which must match on both the field and the TearOff member.
        ''' </summary>
        Public ReadOnly Property ModalidadeBaseICMS_infp() As AggregateParameter
            Get
                If _ModalidadeBaseICMS_infp_W Is Nothing Then
                    _ModalidadeBaseICMS_infp_W = TearOff.ModalidadeBaseICMS_infp
                End If
                Return _ModalidadeBaseICMS_infp_W
            End Get
        End Property

        Public ReadOnly Property ModalidadeBaseICMSSub_infp() As AggregateParameter
            Get
                If _ModalidadeBaseICMSSub_infp_W Is Nothing Then
                    _ModalidadeBaseICMSSub_infp_W = TearOff.ModalidadeBaseICMSSub_infp
                End If
                Return _ModalidadeBaseICMSSub_infp_W
            End Get
        End Property

        ''' <summary>
        ''' PorcMargemICMSSub_infp and PorcReducICMSSub_infp both end in ICMSSub_infp but keep
        ''' separate fields, so one never stands in for the other.
        ''' </summary>
        Public ReadOnly Property PorcMargemICMSSub_infp() As AggregateParameter
            Get
                If _PorcMargemICMSSub_infp_W Is Nothing Then
                    _PorcMargemICMSSub_infp_W = TearOff.PorcMargemICMSSub_infp
                End If
                Return _PorcMargemICMSSub_infp_W
            End Get
        End Property

        Public ReadOnly Property PorcReducICMSSub_infp() As AggregateParameter
            Get
                If _PorcReducICMSSub_infp_W Is Nothing Then
                    _PorcReducICMSSub_infp_W = TearOff.PorcReducICMSSub_infp
                End If
                Return _PorcReducICMSSub_infp_W
            End Get
        End Property

        Public ReadOnly Property StIPI_infp() As AggregateParameter
            Get
                If _StIPI_infp_W Is Nothing Then
                    _StIPI_infp_W = TearOff.StIPI_infp
                End If
                Return _StIPI_infp_W
            End Get
        End Property

        ''' <summary>
        ''' MotivoDesoneracaoICMS_infp is filled only when it is read; if no caller reads it, its
        ''' field is never assigned.
        ''' </summary>
        Public ReadOnly Property MotivoDesoneracaoICMS_infp() As AggregateParameter
            Get
                If _MotivoDesoneracaoICMS_infp_W Is Nothing Then
                    _MotivoDesoneracaoICMS_infp_W = TearOff.MotivoDesoneracaoICMS_infp
                End If
                Return _MotivoDesoneracaoICMS_infp_W
            End Get
        End Property

        Public ReadOnly Property STPis_infp() As AggregateParameter
            Get
                If _STPis_infp_W Is Nothing Then
                    _STPis_infp_W = TearOff.STPis_infp
                End If
                Return _STPis_infp_W
            End Get
        End Property

        Public ReadOnly Property STCofins_infp() As AggregateParameter
            Get
                If _STCofins_infp_W Is Nothing Then
                    _STCofins_infp_W = TearOff.STCofins_infp
                End If
                Return _STCofins_infp_W
            End Get
        End Property

        ''' <summary>
        ''' NumSTIcms_infp and NumSTIpi_infp below are the two remaining NumST properties next to
        ''' the Pis and Cofins ones; each is looked up by its own name.
        ''' </summary>
        Public ReadOnly Property NumSTIcms_infp() As AggregateParameter
            Get
                If _NumSTIcms_infp_W Is Nothing Then
                    _NumSTIcms_infp_W = TearOff.NumSTIcms_infp
                End If
                Return _NumSTIcms_infp_W
            End Get
        End Property

        ''' <summary>
        ''' The ValTot columns have their own fields and cached parameters, separate from the
        ''' per-item Val columns above. Reading one never builds or reuses the other.
        ''' </summary>
        Public ReadOnly Property ValTotBaseICMS_infp() As AggregateParameter
            Get
                If _ValTotBaseICMS_infp_W Is Nothing Then
                    _ValTotBaseICMS_infp_W = TearOff.ValTotBaseICMS_infp
                End If
                Return _ValTotBaseICMS_infp_W
            End Get
        End Property

        Public ReadOnly Property ValTotICMS_infp() As AggregateParameter
            Get
                If _ValTotICMS_infp_W Is Nothing Then
                    _ValTotICMS_infp_W = TearOff.ValTotICMS_infp
                End If
                Return _ValTotICMS_infp_W
            End Get
        End Property

        Public ReadOnly Property ValTotOutras_infp() As AggregateParameter
            Get
                If _ValTotOutras_infp_W Is Nothing Then
                    _ValTotOutras_infp_W = TearOff.ValTotOutras_infp
                End If
                Return _ValTotOutras_infp_W
            End Get
        End Property

        Public ReadOnly Property ValTotIsenta_infp() As AggregateParameter
            Get
                If _ValTotIsenta_infp_W Is Nothing Then
                    _ValTotIsenta_infp_W = TearOff.ValTotIsenta_infp
                End If
                Return _ValTotIsenta_infp_W
            End Get
        End Property

        ''' <summary>
        ''' CodNatOper_infp sits after the ValTot group but is not part of it; its cache works like
        ''' every per-item column.
        ''' </summary>
        Public ReadOnly Property CodNatOper_infp() As AggregateParameter
            Get
                If _CodNatOper_infp_W Is Nothing Then
                    _CodNatOper_infp_W = TearOff.CodNatOper_infp
                End If
                Return _CodNatOper_infp_W
            End Get
        End Property

        Public ReadOnly Property NumSTIpi_infp() As AggregateParameter
            Get
                If _NumSTIpi_infp_W Is Nothing Then
                    _NumSTIpi_infp_W = TearOff.NumSTIpi_infp
                End If
                Return _NumSTIpi_infp_W
            End Get
        End Property

        ''' <summary>
        ''' NumApi_infp, CEST_infp and the rest of the list below keep the same
        ''' one-field-per-property rule.
        ''' </summary>
        Public ReadOnly Property NumApi_infp() As AggregateParameter
            Get
                If _NumApi_infp_W Is Nothing Then
                    _NumApi_infp_W = TearOff.NumApi_infp
                End If
                Return _NumApi_infp_W
            End Get
        End Property

        Public ReadOnly Property CEST_infp() As AggregateParameter
            Get
                If _CEST_infp_W Is Nothing Then
                    _CEST_infp_W = TearOff.CEST_infp
                End If
                Return _CEST_infp_W
            End Get
        End Property

        ''' <summary>
        ''' NumCSOSN_infp and CSOSN_infp are distinct members; the Num prefix is part of the TearOff
        ''' name, so dropping it would cache the other column's parameter here.
        ''' </summary>
        Public ReadOnly Property NumCSOSN_infp() As AggregateParameter
            Get
                If _NumCSOSN_infp_W Is Nothing Then
                    _NumCSOSN_infp_W = TearOff.NumCSOSN_infp
                End If
                Return _NumCSOSN_infp_W
            End Get
        End Property

        Public ReadOnly Property CSOSN_infp() As AggregateParameter
            Get
                If _CSOSN_infp_W Is Nothing Then
                    _CSOSN_infp_W = TearOff.CSOSN_infp
                End If
                Return _CSOSN_infp_W
            End Get
        End Property

        Public ReadOnly Property OrigemProduto_infp() As AggregateParameter
            Get
                If _OrigemProduto_infp_W Is Nothing Then
                    _OrigemProduto_infp_W = TearOff.OrigemProduto_infp
                End If
                Return _OrigemProduto_infp_W
            End Get
        End Property

        ''' <summary>
        ''' The PorcCreditoSimplesNacional_infp and ValCreditoSimplesNacional_infp pair is cached
        ''' apart, like the other rate and value pairs in this class.
        ''' </summary>
        Public ReadOnly Property PorcCreditoSimplesNacional_infp() As AggregateParameter
            Get
                If _PorcCreditoSimplesNacional_infp_W Is Nothing Then
                    _PorcCreditoSimplesNacional_infp_W = TearOff.PorcCreditoSimplesNacional_infp
                End If
                Return _PorcCreditoSimplesNacional_infp_W
            End Get
        End Property

        Public ReadOnly Property ValCreditoSimplesNacional_infp() As AggregateParameter
            Get
                If _ValCreditoSimplesNacional_infp_W Is Nothing Then
                    _ValCreditoSimplesNacional_infp_W = TearOff.ValCreditoSimplesNacional_infp
                End If
                Return _ValCreditoSimplesNacional_infp_W
            End Get
        End Property

        ''' <summary>
        ''' ValBaseIPIFrete_infp is the last column property. A new column added after it needs its
        ''' own _W field, and its getter must name the new TearOff member.
        ''' </summary>
        Public ReadOnly Property ValBaseIPIFrete_infp() As AggregateParameter
            Get
                If _ValBaseIPIFrete_infp_W Is Nothing Then
                    _ValBaseIPIFrete_infp_W = TearOff.ValBaseIPIFrete_infp
                End If
                Return _ValBaseIPIFrete_infp_W
            End Get
        End Property


        
    End Class

#End Region	
	
End Class
