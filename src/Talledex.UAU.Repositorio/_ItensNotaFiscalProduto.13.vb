' Extends the abstract line-item entity with a private MyFields holder of Field slots for CBS/IBS
' columns and a WhereClause that gives callers one WhereParameter per filterable column. A read of
' a column property on WhereClause goes to the shared TearOff, which is created once per clause
' with the clause passed in. The parameter it returns is then cached in that column's own slot.
' State is shared through the clause's entity reference, its single tear-off and the per-column
' slots. No call order is needed, because whichever column property is read first builds the
' tear-off.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL
Imports System
Imports UAUADODB

Partial Public MustInherit Class _ItensNotaFiscalProduto
    Inherits SqlClientEntity

    Partial Private Class MyFields
        ''' <summary>
        ''' Field holders for the CBS and IBS columns of the line item. This part of MyFields
        ''' only stores and returns them, with no check or conversion, and each one stays
        ''' Nothing until something assigns it.
        ''' </summary>
        Private _ValCBS_infp As Field
        ''' <summary>
        ''' The ValIBSUF and ValIBSMunicipio holders sit beside ValCBS as three separate slots, and
        ''' nothing in this class sums them or derives one from another, so each must be assigned on
        ''' its own.
        ''' </summary>
        Private _ValIBSUF_infp As Field
        Private _ValIBSMunicipio_infp As Field
        ''' <summary>
        ''' Among the holders here, only the two PorcentReducao slots have no Reg-named counterpart,
        ''' so code that copies every non-Reg holder onto its Reg partner has to skip these two.
        ''' </summary>
        Private _PorcentReducaoCBS_infp As Field
        Private _PorcentReducaoIBS_infp As Field
        ''' <summary>
        ''' The Reg-named holders from here down follow the STCBS through ValIBSMunicipio column
        ''' names with Reg inserted. A column added to one set has no automatic partner in the
        ''' other.
        ''' </summary>
        Private _STCBSReg_infp As Field
        ''' <summary>
        ''' Each Num-prefixed holder is independent of the holder it sits beside. Assigning
        ''' STCBSReg_infp leaves NumSTCBSReg_infp exactly as it was, and the same goes for
        ''' ClassTribCBSReg and NumCTCBSReg.
        ''' </summary>
        Private _NumSTCBSReg_infp As Field
        Private _ClassTribCBSReg_infp As Field
        Private _NumCTCBSReg_infp As Field
        ''' <summary>
        ''' The three Porc Reg holders are each matched by name with a Val Reg holder further down.
        ''' No code here computes a value from a rate, so both members of each pair are set
        ''' separately.
        ''' </summary>
        Private _PorcCBSReg_infp As Field
        Private _PorcIBSUFReg_infp As Field
        Private _PorcIBSMunicipioReg_infp As Field
        ''' <summary>
        ''' These three Val Reg holders mirror the non-Reg ValCBS, ValIBSUF and ValIBSMunicipio
        ''' holders at the top but are separate slots. Writing one set never changes the other.
        ''' </summary>
        Private _ValCBSReg_infp As Field
        Private _ValIBSUFReg_infp As Field
        Private _ValIBSMunicipioReg_infp As Field

        ''' <summary>
        ''' The setter replaces the holder outright, so the previous Field object is dropped
        ''' rather than merged.
        ''' </summary>
        Public Property ValCBS_infp() As Field
            Get
                ' Unlike the WhereClause properties further down, this getter creates nothing on
                ' read. It hands back whatever was last assigned, or the field's default value if
                ' no set has happened yet.
                Return Me._ValCBS_infp
            End Get
            Set(value As Field)
                ' The setter does no validation and marks nothing as changed. It touches no other
                ' holder, so assigning Nothing here simply empties this one slot.
                Me._ValCBS_infp = value
            End Set
        End Property

        Public Property ValIBSUF_infp() As Field
            Get
                Return Me._ValIBSUF_infp
            End Get
            Set(value As Field)
                Me._ValIBSUF_infp = value
            End Set
        End Property

        Public Property ValIBSMunicipio_infp() As Field
            Get
                Return Me._ValIBSMunicipio_infp
            End Get
            Set(value As Field)
                Me._ValIBSMunicipio_infp = value
            End Set
        End Property

        Public Property PorcentReducaoCBS_infp() As Field
            Get
                Return Me._PorcentReducaoCBS_infp
            End Get
            Set(value As Field)
                Me._PorcentReducaoCBS_infp = value
            End Set
        End Property

        Public Property PorcentReducaoIBS_infp() As Field
            Get
                Return Me._PorcentReducaoIBS_infp
            End Get
            Set(value As Field)
                Me._PorcentReducaoIBS_infp = value
            End Set
        End Property

        ''' <summary>
        ''' STCBSReg_infp is written and read in isolation like every holder in MyFields. Keeping it
        ''' consistent with NumSTCBSReg_infp is left entirely to the caller.
        ''' </summary>
        Public Property STCBSReg_infp() As Field
            Get
                Return Me._STCBSReg_infp
            End Get
            Set(value As Field)
                Me._STCBSReg_infp = value
            End Set
        End Property

        Public Property NumSTCBSReg_infp() As Field
            Get
                Return Me._NumSTCBSReg_infp
            End Get
            Set(value As Field)
                Me._NumSTCBSReg_infp = value
            End Set
        End Property

        Public Property ClassTribCBSReg_infp() As Field
            Get
                Return Me._ClassTribCBSReg_infp
            End Get
            Set(value As Field)
                Me._ClassTribCBSReg_infp = value
            End Set
        End Property

        Public Property NumCTCBSReg_infp() As Field
            Get
                Return Me._NumCTCBSReg_infp
            End Get
            Set(value As Field)
                Me._NumCTCBSReg_infp = value
            End Set
        End Property

        Public Property PorcCBSReg_infp() As Field
            Get
                Return Me._PorcCBSReg_infp
            End Get
            Set(value As Field)
                Me._PorcCBSReg_infp = value
            End Set
        End Property

        Public Property PorcIBSUFReg_infp() As Field
            Get
                Return Me._PorcIBSUFReg_infp
            End Get
            Set(value As Field)
                Me._PorcIBSUFReg_infp = value
            End Set
        End Property

        Public Property PorcIBSMunicipioReg_infp() As Field
            Get
                Return Me._PorcIBSMunicipioReg_infp
            End Get
            Set(value As Field)
                Me._PorcIBSMunicipioReg_infp = value
            End Set
        End Property

        ''' <summary>
        ''' There is no link in this class from PorcCBSReg_infp to this holder. A value a caller
        ''' works out from a rate must still be assigned here explicitly, or this slot keeps its
        ''' previous content.
        ''' </summary>
        Public Property ValCBSReg_infp() As Field
            Get
                Return Me._ValCBSReg_infp
            End Get
            Set(value As Field)
                Me._ValCBSReg_infp = value
            End Set
        End Property

        Public Property ValIBSUFReg_infp() As Field
            Get
                Return Me._ValIBSUFReg_infp
            End Get
            Set(value As Field)
                Me._ValIBSUFReg_infp = value
            End Set
        End Property

        Public Property ValIBSMunicipioReg_infp() As Field
            Get
                Return Me._ValIBSMunicipioReg_infp
            End Get
            Set(value As Field)
                Me._ValIBSMunicipioReg_infp = value
            End Set
        End Property

    End Class

#Region "Where Clause"
    <Runtime.InteropServices.ComVisible(False)>
    Partial Public Class WhereClause

        ''' <summary>
        ''' Every filter parameter starts as Nothing and is built on its first read. A clause
        ''' therefore only holds objects for the columns a caller actually touches.
        ''' </summary>
        Private _Empresa_infp_W As WhereParameter = Nothing
        ''' <summary>
        ''' The only code in this class that writes a slot is the column property that owns it, on a
        ''' read that finds the slot Nothing. Because nothing here resets a slot, a filter already
        ''' fetched cannot be dropped column by column, and a fresh filter needs a new WhereClause.
        ''' </summary>
        Private _NumNf_infp_W As WhereParameter = Nothing
        Private _Num_infp_W As WhereParameter = Nothing
        Private _NumProd_infp_W As WhereParameter = Nothing
        Private _DescrProd_infp_W As WhereParameter = Nothing
        Private _Unid_infp_W As WhereParameter = Nothing
        Private _Qtde_infp_W As WhereParameter = Nothing
        Private _ValUnit_infp_W As WhereParameter = Nothing
        Private _PorcDescProd_infp_W As WhereParameter = Nothing
        Private _ValTotProd_infp_W As WhereParameter = Nothing
        ''' <summary>
        ''' This slot's _Infp casing matches its property. Visual Basic treats identifiers without
        ''' regard to case, so a second field differing only in case from this one could not be
        ''' declared in the same class.
        ''' </summary>
        Private _PorcIPI_Infp_W As WhereParameter = Nothing
        Private _ValIpi_infp_W As WhereParameter = Nothing
        Private _IpiIncideICMS_infp_W As WhereParameter = Nothing
        Private _PorcICMS_Infp_W As WhereParameter = Nothing
        Private _PorcReduc_Infp_W As WhereParameter = Nothing
        Private _ValBaseIcms_Infp_W As WhereParameter = Nothing
        Private _ValIcmsProd_infp_W As WhereParameter = Nothing
        Private _St_infp_W As WhereParameter = Nothing
        Private _ClassFisc_infp_W As WhereParameter = Nothing
        Private _ValOutras_infp_W As WhereParameter = Nothing
        Private _ValIsenta_infp_W As WhereParameter = Nothing
        Private _NCM_infp_W As WhereParameter = Nothing
        Private _ExTIPI_infp_W As WhereParameter = Nothing
        Private _CFOP_infp_W As WhereParameter = Nothing
        Private _IVA_infp_W As WhereParameter = Nothing
        Private _DebitaIPI_infp_W As WhereParameter = Nothing
        Private _PorcReducIPI_infp_W As WhereParameter = Nothing
        Private _ValBaseIPI_infp_W As WhereParameter = Nothing
        Private _ValOutrasIPI_infp_W As WhereParameter = Nothing
        Private _ValIsentaIPI_infp_W As WhereParameter = Nothing
        Private _ValFrete_infp_W As WhereParameter = Nothing
        Private _ValSeguro_infp_W As WhereParameter = Nothing
        Private _ValDespAcess_infp_W As WhereParameter = Nothing
        Private _ValDesconto_infp_W As WhereParameter = Nothing
        Private _ValBaseICMSFrete_infp_W As WhereParameter = Nothing
        Private _ValICMSFrete_infp_W As WhereParameter = Nothing
        Private _ValOutrasFrete_infp_W As WhereParameter = Nothing
        Private _ValIsentaFrete_infp_W As WhereParameter = Nothing
        Private _ValBaseICMSSeguro_infp_W As WhereParameter = Nothing
        Private _ValICMSSeguro_infp_W As WhereParameter = Nothing
        Private _ValOutrasSeguro_infp_W As WhereParameter = Nothing
        Private _ValIsentaSeguro_infp_W As WhereParameter = Nothing
        Private _ValBaseICMSDespAcess_infp_W As WhereParameter = Nothing
        Private _ValICMSDespAcess_infp_W As WhereParameter = Nothing
        Private _ValOutrasDespAcess_infp_W As WhereParameter = Nothing
        Private _ValIsentaDespAcess_infp_W As WhereParameter = Nothing
        Private _ValBaseICMSSub_infp_W As WhereParameter = Nothing
        Private _ValICMSSub_infp_W As WhereParameter = Nothing
        Private _PorcICMSSub_infp_W As WhereParameter = Nothing
        Private _Tipo_infp_W As WhereParameter = Nothing
        Private _NumSTPis_infp_W As WhereParameter = Nothing
        Private _NumSTCofins_infp_W As WhereParameter = Nothing
        Private _ValBasePisDebito_infp_W As WhereParameter = Nothing
        Private _PorcPisDebito_infp_W As WhereParameter = Nothing
        Private _ValPisDebito_infp_W As WhereParameter = Nothing
        Private _ValBaseCofinsDebito_infp_W As WhereParameter = Nothing
        Private _PorcCofinsDebito_infp_W As WhereParameter = Nothing
        Private _ValCofinsDebito_infp_W As WhereParameter = Nothing
        Private _CodigoEAN_infp_W As WhereParameter = Nothing
        Private _ModalidadeBaseICMS_infp_W As WhereParameter = Nothing
        Private _ModalidadeBaseICMSSub_infp_W As WhereParameter = Nothing
        Private _PorcMargemICMSSub_infp_W As WhereParameter = Nothing
        Private _PorcReducICMSSub_infp_W As WhereParameter = Nothing
        Private _StIPI_infp_W As WhereParameter = Nothing
        Private _MotivoDesoneracaoICMS_infp_W As WhereParameter = Nothing
        Private _STPis_infp_W As WhereParameter = Nothing
        Private _STCofins_infp_W As WhereParameter = Nothing
        Private _NumSTIcms_infp_W As WhereParameter = Nothing
        Private _ValTotBaseICMS_infp_W As WhereParameter = Nothing
        Private _ValTotICMS_infp_W As WhereParameter = Nothing
        Private _ValTotOutras_infp_W As WhereParameter = Nothing
        Private _ValTotIsenta_infp_W As WhereParameter = Nothing
        Private _CodNatOper_infp_W As WhereParameter = Nothing
        Private _NumSTIpi_infp_W As WhereParameter = Nothing
        Private _NumApi_infp_W As WhereParameter = Nothing
        Private _CEST_infp_W As WhereParameter = Nothing
        Private _NumCSOSN_infp_W As WhereParameter = Nothing
        Private _CSOSN_infp_W As WhereParameter = Nothing
        Private _OrigemProduto_infp_W As WhereParameter = Nothing
        Private _PorcCreditoSimplesNacional_infp_W As WhereParameter = Nothing
        Private _ValCreditoSimplesNacional_infp_W As WhereParameter = Nothing
        Private _ValBaseIPIFrete_infp_W As WhereParameter = Nothing
        Private _ValIPIFrete_infp_W As WhereParameter = Nothing
        Private _ValOutrasIPIFrete_infp_W As WhereParameter = Nothing
        Private _ValIsentaIPIFrete_infp_W As WhereParameter = Nothing
        Private _ValBaseIPISeguro_infp_W As WhereParameter = Nothing
        Private _ValIPISeguro_infp_W As WhereParameter = Nothing
        Private _ValOutrasIPISeguro_infp_W As WhereParameter = Nothing
        Private _ValIsentaIPISeguro_infp_W As WhereParameter = Nothing
        Private _ValBaseIPIDespAcess_infp_W As WhereParameter = Nothing
        Private _ValIPIDespAcess_infp_W As WhereParameter = Nothing
        Private _ValOutrasIPIDespAcess_infp_W As WhereParameter = Nothing
        Private _ValIsentaIPIDespAcess_infp_W As WhereParameter = Nothing
        Private _ValTotBaseIPI_infp_W As WhereParameter = Nothing
        Private _ValTotIPI_infp_W As WhereParameter = Nothing
        Private _ValTotOutrasIPI_infp_W As WhereParameter = Nothing
        Private _ValTotIsentaIPI_infp_W As WhereParameter = Nothing
        Private _NumMscPlc_infp_W As WhereParameter = Nothing
        Private _AnoPlc_infp_W As WhereParameter = Nothing
        Private _ContaPlc_infp_W As WhereParameter = Nothing
        Private _PorcICMSInter_infp_W As WhereParameter = Nothing
        Private _PorcICMSUFDest_infp_W As WhereParameter = Nothing
        Private _ValBaseICMSUFDest_infp_W As WhereParameter = Nothing
        Private _ValICMSUFDest_infp_W As WhereParameter = Nothing
        Private _PorcICMSDiferido_infp_W As WhereParameter = Nothing
        Private _ValICMSDiferido_infp_W As WhereParameter = Nothing
        Private _CodigoTbfi_infp_W As WhereParameter = Nothing
        Private _ValCMSDesonerado_infp_W As WhereParameter = Nothing
        ''' <summary>
        ''' CBS/IBS filter slots. The Reg-named slots further down take the same column names
        ''' with Reg inserted, one for one.
        ''' </summary>
        Private _STCBS_infp_W As WhereParameter = Nothing
        ''' <summary>
        ''' Of the sixteen CBS/IBS slots in this group, ten have a Reg-named partner in the group
        ''' that follows: STCBS, NumSTCBS, ClassTribCBS, NumCTCBS, PorcCBS, PorcIBSUF,
        ''' PorcIBSMunicipio, ValCBS, ValIBSUF and ValIBSMunicipio.
        ''' </summary>
        Private _NumSTCBS_infp_W As WhereParameter = Nothing
        Private _ClassTribCBS_infp_W As WhereParameter = Nothing
        Private _NumCTCBS_infp_W As WhereParameter = Nothing
        Private _PorcCBS_infp_W As WhereParameter = Nothing
        ''' <summary>
        ''' The three Efetiva slots, like ValBaseCBSIBS and the two PorcentReducao slots, have no
        ''' Reg-named slot. A filter on the effective rate therefore has no Reg equivalent in this
        ''' clause.
        ''' </summary>
        Private _PorcCBSEfetiva_infp_W As WhereParameter = Nothing
        Private _PorcIBSUF_infp_W As WhereParameter = Nothing
        Private _PorcIBSUFEfetiva_infp_W As WhereParameter = Nothing
        Private _PorcIBSMunicipio_infp_W As WhereParameter = Nothing
        Private _PorcIBSMunicipioEfetiva_infp_W As WhereParameter = Nothing
        Private _ValBaseCBSIBS_infp_W As WhereParameter = Nothing
        Private _ValCBS_infp_W As WhereParameter = Nothing
        Private _ValIBSUF_infp_W As WhereParameter = Nothing
        Private _ValIBSMunicipio_infp_W As WhereParameter = Nothing
        ''' <summary>
        ''' These two PorcentReducao slots line up by name with the two PorcentReducao holders in
        ''' MyFields, which also lack Reg partners.
        ''' </summary>
        Private _PorcentReducaoCBS_infp_W As WhereParameter = Nothing
        Private _PorcentReducaoIBS_infp_W As WhereParameter = Nothing
        ''' <summary>
        ''' The ten Reg slots follow the same order as their non-Reg partners above, from STCBSReg
        ''' through ValIBSMunicipioReg, which makes the two groups easy to compare when adding a
        ''' column.
        ''' </summary>
        Private _STCBSReg_infp_W As WhereParameter = Nothing
        Private _NumSTCBSReg_infp_W As WhereParameter = Nothing
        Private _ClassTribCBSReg_infp_W As WhereParameter = Nothing
        Private _NumCTCBSReg_infp_W As WhereParameter = Nothing
        Private _PorcCBSReg_infp_W As WhereParameter = Nothing
        Private _PorcIBSUFReg_infp_W As WhereParameter = Nothing
        Private _PorcIBSMunicipioReg_infp_W As WhereParameter = Nothing
        Private _ValCBSReg_infp_W As WhereParameter = Nothing
        Private _ValIBSUFReg_infp_W As WhereParameter = Nothing
        Private _ValIBSMunicipioReg_infp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Owning entity, kept for the whole life of the clause. The constructor takes it as
        ''' given, so a Nothing entity is stored without complaint.
        ''' </summary>
        Private _entity As DAL.BusinessEntity
        ''' <summary>
        ''' Backing field for TearOff. It stays Nothing until the first read of that property,
        ''' so code in this class should go through TearOff, not this field.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Only the entity is stored here and no parameter objects are built. Creating a
        ''' WhereClause stays cheap even with well over a hundred filterable columns.
        ''' </summary>
        Public Sub New(ByVal entity As DAL.BusinessEntity)
            ' The constructor does not read the entity or call anything on it, so building a
            ' clause leaves the entity's state unchanged.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Passes Me to the tear-off, so the tear-off is bound to this clause. It is created on
        ''' the first read, and every later read returns that same instance.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' Only the first read creates the tear-off. All the column properties below
                ' then share it.
                If _tearOff Is Nothing Then
                    ' Me is passed only here, after construction has finished, so the tear-off
                    ' always receives a clause whose _entity is already set.
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                ' The property has no setter and nothing else assigns _tearOff, so once created
                ' the tear-off cannot be swapped for another for the life of the clause.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Pattern for every column property below. The first read fetches the parameter from
        ''' TearOff and caches it, and later reads return that same object. A value or operator
        ''' set through one read is therefore seen by every later read of the same property.
        ''' </summary>
        Public ReadOnly Property Empresa_infp() As WhereParameter
            Get
                ' The cache is tested only for Nothing. Once filled, it is never refreshed
                ' from TearOff for the life of this clause.
                If _Empresa_infp_W Is Nothing Then
                    ' Reading TearOff here also triggers the tear-off's own lazy creation. The
                    ' first column property touched on a clause builds the shared tear-off as
                    ' a side effect.
                    _Empresa_infp_W = TearOff.Empresa_infp
                End If
                ' If TearOff.Empresa_infp returns Nothing, the slot stays Nothing and every later
                ' read asks TearOff again. The cache only holds once a non-Nothing parameter comes
                ' back.
                Return _Empresa_infp_W
            End Get
        End Property

        ''' <summary>
        ''' Reading Empresa_infp and then NumNf_infp on a fresh clause leaves exactly three members
        ''' filled: _tearOff, _Empresa_infp_W and _NumNf_infp_W. Every other slot is still Nothing.
        ''' </summary>
        Public ReadOnly Property NumNf_infp() As WhereParameter
            Get
                If _NumNf_infp_W Is Nothing Then
                    _NumNf_infp_W = TearOff.NumNf_infp
                End If
                Return _NumNf_infp_W
            End Get
        End Property

        ''' <summary>
        ''' Num_infp and NumNf_infp have separate slots and separate tear-off members. A value set
        ''' on one of the returned parameters does not reach the other.
        ''' </summary>
        Public ReadOnly Property Num_infp() As WhereParameter
            Get
                If _Num_infp_W Is Nothing Then
                    _Num_infp_W = TearOff.Num_infp
                End If
                Return _Num_infp_W
            End Get
        End Property

        Public ReadOnly Property NumProd_infp() As WhereParameter
            Get
                If _NumProd_infp_W Is Nothing Then
                    _NumProd_infp_W = TearOff.NumProd_infp
                End If
                Return _NumProd_infp_W
            End Get
        End Property

        Public ReadOnly Property DescrProd_infp() As WhereParameter
            Get
                If _DescrProd_infp_W Is Nothing Then
                    _DescrProd_infp_W = TearOff.DescrProd_infp
                End If
                Return _DescrProd_infp_W
            End Get
        End Property

        Public ReadOnly Property Unid_infp() As WhereParameter
            Get
                If _Unid_infp_W Is Nothing Then
                    _Unid_infp_W = TearOff.Unid_infp
                End If
                Return _Unid_infp_W
            End Get
        End Property

        ''' <summary>
        ''' The property is ReadOnly, so callers cannot substitute their own WhereParameter. They
        ''' configure the object returned here, and that object stays in the slot.
        ''' </summary>
        Public ReadOnly Property Qtde_infp() As WhereParameter
            Get
                If _Qtde_infp_W Is Nothing Then
                    _Qtde_infp_W = TearOff.Qtde_infp
                End If
                Return _Qtde_infp_W
            End Get
        End Property

        Public ReadOnly Property ValUnit_infp() As WhereParameter
            Get
                If _ValUnit_infp_W Is Nothing Then
                    _ValUnit_infp_W = TearOff.ValUnit_infp
                End If
                Return _ValUnit_infp_W
            End Get
        End Property

        Public ReadOnly Property PorcDescProd_infp() As WhereParameter
            Get
                If _PorcDescProd_infp_W Is Nothing Then
                    _PorcDescProd_infp_W = TearOff.PorcDescProd_infp
                End If
                Return _PorcDescProd_infp_W
            End Get
        End Property

        ''' <summary>
        ''' Each WhereClause builds its own tear-off and keeps its own slots. Two clauses on the
        ''' same entity therefore each fetch and cache ValTotProd_infp separately.
        ''' </summary>
        Public ReadOnly Property ValTotProd_infp() As WhereParameter
            Get
                If _ValTotProd_infp_W Is Nothing Then
                    _ValTotProd_infp_W = TearOff.ValTotProd_infp
                End If
                Return _ValTotProd_infp_W
            End Get
        End Property

        ''' <summary>
        ''' The mixed casing of _Infp versus _infp does not affect binding. Visual Basic
        ''' resolves TearOff.PorcIPI_Infp without regard to case, so the casing need not match
        ''' the tear-off member exactly.
        ''' </summary>
        Public ReadOnly Property PorcIPI_Infp() As WhereParameter
            Get
                If _PorcIPI_Infp_W Is Nothing Then
                    _PorcIPI_Infp_W = TearOff.PorcIPI_Infp
                End If
                Return _PorcIPI_Infp_W
            End Get
        End Property

        Public ReadOnly Property ValIpi_infp() As WhereParameter
            Get
                If _ValIpi_infp_W Is Nothing Then
                    _ValIpi_infp_W = TearOff.ValIpi_infp
                End If
                Return _ValIpi_infp_W
            End Get
        End Property

        Public ReadOnly Property IpiIncideICMS_infp() As WhereParameter
            Get
                If _IpiIncideICMS_infp_W Is Nothing Then
                    _IpiIncideICMS_infp_W = TearOff.IpiIncideICMS_infp
                End If
                Return _IpiIncideICMS_infp_W
            End Get
        End Property

        ''' <summary>
        ''' PorcICMS_Infp uses the same _Infp casing as PorcIPI_Infp. The cache test and the TearOff
        ''' read behave exactly as in the lower-case properties.
        ''' </summary>
        Public ReadOnly Property PorcICMS_Infp() As WhereParameter
            Get
                If _PorcICMS_Infp_W Is Nothing Then
                    _PorcICMS_Infp_W = TearOff.PorcICMS_Infp
                End If
                Return _PorcICMS_Infp_W
            End Get
        End Property

        ''' <summary>
        ''' PorcReduc_Infp and PorcReducIPI_infp are distinct columns with distinct slots, so
        ''' filtering on one leaves the other untouched.
        ''' </summary>
        Public ReadOnly Property PorcReduc_Infp() As WhereParameter
            Get
                If _PorcReduc_Infp_W Is Nothing Then
                    _PorcReduc_Infp_W = TearOff.PorcReduc_Infp
                End If
                Return _PorcReduc_Infp_W
            End Get
        End Property

        Public ReadOnly Property ValBaseIcms_Infp() As WhereParameter
            Get
                If _ValBaseIcms_Infp_W Is Nothing Then
                    _ValBaseIcms_Infp_W = TearOff.ValBaseIcms_Infp
                End If
                Return _ValBaseIcms_Infp_W
            End Get
        End Property

        Public ReadOnly Property ValIcmsProd_infp() As WhereParameter
            Get
                If _ValIcmsProd_infp_W Is Nothing Then
                    _ValIcmsProd_infp_W = TearOff.ValIcmsProd_infp
                End If
                Return _ValIcmsProd_infp_W
            End Get
        End Property

        ''' <summary>
        ''' St_infp follows the same fetch-once pattern. Its slot is filled only by this getter, on
        ''' the first read that gets a non-Nothing result from TearOff.
        ''' </summary>
        Public ReadOnly Property St_infp() As WhereParameter
            Get
                If _St_infp_W Is Nothing Then
                    _St_infp_W = TearOff.St_infp
                End If
                Return _St_infp_W
            End Get
        End Property

        Public ReadOnly Property ClassFisc_infp() As WhereParameter
            Get
                If _ClassFisc_infp_W Is Nothing Then
                    _ClassFisc_infp_W = TearOff.ClassFisc_infp
                End If
                Return _ClassFisc_infp_W
            End Get
        End Property

        Public ReadOnly Property ValOutras_infp() As WhereParameter
            Get
                If _ValOutras_infp_W Is Nothing Then
                    _ValOutras_infp_W = TearOff.ValOutras_infp
                End If
                Return _ValOutras_infp_W
            End Get
        End Property

        Public ReadOnly Property ValIsenta_infp() As WhereParameter
            Get
                If _ValIsenta_infp_W Is Nothing Then
                    _ValIsenta_infp_W = TearOff.ValIsenta_infp
                End If
                Return _ValIsenta_infp_W
            End Get
        End Property

        Public ReadOnly Property NCM_infp() As WhereParameter
            Get
                If _NCM_infp_W Is Nothing Then
                    _NCM_infp_W = TearOff.NCM_infp
                End If
                Return _NCM_infp_W
            End Get
        End Property

        Public ReadOnly Property ExTIPI_infp() As WhereParameter
            Get
                If _ExTIPI_infp_W Is Nothing Then
                    _ExTIPI_infp_W = TearOff.ExTIPI_infp
                End If
                Return _ExTIPI_infp_W
            End Get
        End Property

        ''' <summary>
        ''' CFOP_infp is cached the same way. A filter set on the returned parameter stays in place
        ''' for every later read on this clause, because the slot is never refreshed.
        ''' </summary>
        Public ReadOnly Property CFOP_infp() As WhereParameter
            Get
                If _CFOP_infp_W Is Nothing Then
                    _CFOP_infp_W = TearOff.CFOP_infp
                End If
                Return _CFOP_infp_W
            End Get
        End Property

        Public ReadOnly Property IVA_infp() As WhereParameter
            Get
                If _IVA_infp_W Is Nothing Then
                    _IVA_infp_W = TearOff.IVA_infp
                End If
                Return _IVA_infp_W
            End Get
        End Property

        Public ReadOnly Property DebitaIPI_infp() As WhereParameter
            Get
                If _DebitaIPI_infp_W Is Nothing Then
                    _DebitaIPI_infp_W = TearOff.DebitaIPI_infp
                End If
                Return _DebitaIPI_infp_W
            End Get
        End Property

        ''' <summary>
        ''' Reading this property on a clause whose other columns were already read reuses the
        ''' existing tear-off. Only this one slot is newly filled.
        ''' </summary>
        Public ReadOnly Property PorcReducIPI_infp() As WhereParameter
            Get
                If _PorcReducIPI_infp_W Is Nothing Then
                    _PorcReducIPI_infp_W = TearOff.PorcReducIPI_infp
                End If
                Return _PorcReducIPI_infp_W
            End Get
        End Property

        ''' <summary>
        ''' Like every column property here, this getter goes through TearOff rather than _tearOff,
        ''' so it works even as the very first access on a fresh clause.
        ''' </summary>
        Public ReadOnly Property ValBaseIPI_infp() As WhereParameter
            Get
                ' The assignment runs only when the slot is Nothing. A second read returns the
                ' parameter kept from the first without touching TearOff again.
                If _ValBaseIPI_infp_W Is Nothing Then
                    _ValBaseIPI_infp_W = TearOff.ValBaseIPI_infp
                End If
                Return _ValBaseIPI_infp_W
            End Get
        End Property

    End Class
#End Region

End Class
