' Defines an abstract entity class deriving from SqlClientEntity whose nested MyFields class
' groups one Field object per "_infep" slot. Each slot is a private backing field exposed through
' a read/write property whose getter returns the stored reference and whose setter replaces it.
' The code imposes no call order, and the constructor does nothing. The outer class is
' MustInherit, so only a derived class can be instantiated. MyFields is a Private nested class, so
' only code inside _ItensNotaFiscalEntProduto can create it or reach its properties.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ItensNotaFiscalEntProduto
    Inherits SqlClientEntity

    ' Fields
    Partial Private Class MyFields

        ' Campos de dados
        Private _Empresa_infep As Field
        ''' <summary>
        ''' No code here assigns any of these backing fields, so each Field reference starts as
        ''' Nothing and stays Nothing until its property setter runs. The leading underscore is what
        ''' keeps each field apart from its property: VB identifiers are case-insensitive, so a
        ''' field and property differing only by letter case would clash.
        ''' </summary>
        Private _NumNfe_infep As Field
        Private _Num_infep As Field
        Private _NumProd_infep As Field
        Private _DescrProd_infep As Field
        Private _Unid_infep As Field
        Private _Qtde_infep As Field
        Private _ValUnit_infep As Field
        Private _PorcDescProd_infep As Field
        Private _ValTotProd_infep As Field
        Private _PorcIPI_Infep As Field
        Private _ValIpi_infep As Field
        Private _IpiIncideICMS_infep As Field
        Private _PorcICMS_Infep As Field
        Private _PorcReduc_Infep As Field
        Private _ValBaseIcms_Infep As Field
        Private _ValIcmsProd_infep As Field
        Private _St_infep As Field
        Private _ClassFisc_infep As Field
        Private _ValOutras_infep As Field
        Private _ValIsenta_infep As Field
        Private _NCM_infep As Field
        Private _CFOP_infep As Field
        Private _CreditaIPI_infep As Field
        Private _PorcReducIPI_infep As Field
        Private _ValBaseIPI_infep As Field
        Private _ValOutrasIPI_infep As Field
        Private _ValIsentaIPI_infep As Field
        Private _ValFrete_infep As Field
        Private _ValSeguro_infep As Field
        Private _ValDespAcess_infep As Field
        Private _ValDesconto_infep As Field
        Private _ValBaseICMSFrete_infep As Field
        Private _ValICMSFrete_infep As Field
        Private _ValOutrasFrete_infep As Field
        Private _ValIsentaFrete_infep As Field
        Private _ValBaseICMSSeguro_infep As Field
        Private _ValICMSSeguro_infep As Field
        Private _ValOutrasSeguro_infep As Field
        Private _ValIsentaSeguro_infep As Field
        Private _ValBaseICMSDespAcess_infep As Field
        Private _ValICMSDespAcess_infep As Field
        Private _ValOutrasDespAcess_infep As Field
        Private _ValIsentaDespAcess_infep As Field
        Private _ValBaseICMSSub_infep As Field
        Private _ValICMSSub_infep As Field
        Private _PorcICMSSub_infep As Field
        Private _Tipo_infep As Field
        Private _NumSTPis_infep As Field
        Private _NumSTCofins_infep As Field
        Private _ValBasePisCredito_infep As Field
        Private _PorcPisCredito_infep As Field
        Private _ValPisCredito_infep As Field
        Private _ValBaseCofinsCredito_infep As Field
        Private _PorcCofinsCredito_infep As Field
        Private _ValCofinsCredito_infep As Field
        Private _NaturezaCredito_infep As Field
        Private _STPis_infep As Field
        Private _STCofins_infep As Field
        Private _NumSTIcms_infep As Field
        Private _ValTotBaseICMS_infep As Field
        Private _ValTotICMS_infep As Field
        Private _ValTotOutras_infep As Field
        Private _ValTotIsenta_infep As Field
        Private _CodigoEAN_infep As Field
        Private _ModalidadeBaseICMS_infep As Field
        Private _ModalidadeBaseICMSSub_infep As Field
        Private _PorcMargemICMSSub_infep As Field
        Private _PorcReducICMSSub_infep As Field
        Private _StIPI_infep As Field
        Private _MotivoDesoneracaoICMS_infep As Field
        Private _CodNatOper_infep As Field
        Private _NumSTIpi_infep As Field
        Private _NumApi_infep As Field
        Private _CEST_infep As Field
        Private _NumCSOSN_infep As Field
        Private _CSOSN_infep As Field
        Private _OrigemProduto_infep As Field
        Private _PorcCreditoSimplesNacional_infep As Field
        Private _ValCreditoSimplesNacional_infep As Field
        Private _ValBaseIPIFrete_infep As Field
        Private _ValIPIFrete_infep As Field
        Private _ValOutrasIPIFrete_infep As Field
        Private _ValIsentaIPIFrete_infep As Field
        Private _ValBaseIPISeguro_infep As Field
        Private _ValIPISeguro_infep As Field
        Private _ValOutrasIPISeguro_infep As Field
        Private _ValIsentaIPISeguro_infep As Field
        Private _ValBaseIPIDespAcess_infep As Field
        Private _ValIPIDespAcess_infep As Field
        Private _ValOutrasIPIDespAcess_infep As Field
        Private _ValIsentaIPIDespAcess_infep As Field
        Private _ValTotBaseIPI_infep As Field
        Private _ValTotIPI_infep As Field
        Private _ValTotOutrasIPI_infep As Field
        Private _ValTotIsentaIPI_infep As Field
        Private _NumMscPlc_infep As Field
        Private _AnoPlc_infep As Field
        Private _ContaPlc_infep As Field
        Private _STCBS_infep As Field
        Private _NumSTCBS_infep As Field
        Private _ClassTribCBS_infep As Field
        Private _NumCTCBS_infep As Field
        Private _PorcCBS_infep As Field
        Private _PorcCBSEfetiva_infep As Field
        Private _PorcIBSUF_infep As Field
        Private _PorcIBSUFEfetiva_infep As Field
        Private _PorcIBSMunicipio_infep As Field
        Private _PorcIBSMunicipioEfetiva_infep As Field
        Private _ValBaseCBSIBS_infep As Field
        Private _ValCBS_infep As Field
        Private _ValIBSUF_infep As Field
        Private _ValIBSMunicipio_infep As Field
        Private _PorcentReducaoCBS_infep As Field
        Private _PorcentReducaoIBS_infep As Field

        ''' <summary>
        ''' The empty constructor leaves every slot as Nothing. Reading a property before assigning
        ''' it yields Nothing, and calling a member on that result throws NullReferenceException.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' The getter hands back the stored reference itself. Any change made through the returned
        ''' Field is therefore seen by every later read of this property, until the setter stores a
        ''' different object.
        ''' </summary>
        Public Property Empresa_infep() As Field
            Get
                Return _Empresa_infep
            End Get
            Set(ByVal value As Field)
                ' The setter stores whatever it receives without checks. Passing Nothing returns
                ' the slot to its initial empty state. Assigning the same Field instance to two
                ' properties makes both properties share one object, so a change through one shows
                ' through the other.
                _Empresa_infep = value
            End Set
        End Property

        Public Property NumNfe_infep() As Field
            Get
                Return _NumNfe_infep
            End Get
            Set(ByVal value As Field)
                _NumNfe_infep = value
            End Set
        End Property

        Public Property Num_infep() As Field
            Get
                Return _Num_infep
            End Get
            Set(ByVal value As Field)
                _Num_infep = value
            End Set
        End Property

        Public Property NumProd_infep() As Field
            Get
                Return _NumProd_infep
            End Get
            Set(ByVal value As Field)
                _NumProd_infep = value
            End Set
        End Property

        Public Property DescrProd_infep() As Field
            Get
                Return _DescrProd_infep
            End Get
            Set(ByVal value As Field)
                _DescrProd_infep = value
            End Set
        End Property

        Public Property Unid_infep() As Field
            Get
                Return _Unid_infep
            End Get
            Set(ByVal value As Field)
                _Unid_infep = value
            End Set
        End Property

        Public Property Qtde_infep() As Field
            Get
                Return _Qtde_infep
            End Get
            Set(ByVal value As Field)
                _Qtde_infep = value
            End Set
        End Property

        Public Property ValUnit_infep() As Field
            Get
                Return _ValUnit_infep
            End Get
            Set(ByVal value As Field)
                _ValUnit_infep = value
            End Set
        End Property

        Public Property PorcDescProd_infep() As Field
            Get
                Return _PorcDescProd_infep
            End Get
            Set(ByVal value As Field)
                _PorcDescProd_infep = value
            End Set
        End Property

        Public Property ValTotProd_infep() As Field
            Get
                Return _ValTotProd_infep
            End Get
            Set(ByVal value As Field)
                _ValTotProd_infep = value
            End Set
        End Property

        ''' <summary>
        ''' The property name ends in "_Infep" with a capital I, unlike most of its neighbours. VB
        ''' binds names case-insensitively, so VB callers reach it the same way whichever case they
        ''' write; only lookups that compare names with case sensitivity would see a difference.
        ''' </summary>
        Public Property PorcIPI_Infep() As Field
            Get
                Return _PorcIPI_Infep
            End Get
            Set(ByVal value As Field)
                _PorcIPI_Infep = value
            End Set
        End Property

        Public Property ValIpi_infep() As Field
            Get
                Return _ValIpi_infep
            End Get
            Set(ByVal value As Field)
                _ValIpi_infep = value
            End Set
        End Property

        Public Property IpiIncideICMS_infep() As Field
            Get
                Return _IpiIncideICMS_infep
            End Get
            Set(ByVal value As Field)
                _IpiIncideICMS_infep = value
            End Set
        End Property

        ''' <summary>
        ''' This property and PorcReduc_Infep and ValBaseIcms_Infep below also use the capital
        ''' "_Infep" spelling. The case-insensitive binding described at PorcIPI_Infep applies to
        ''' them as well.
        ''' </summary>
        Public Property PorcICMS_Infep() As Field
            Get
                Return _PorcICMS_Infep
            End Get
            Set(ByVal value As Field)
                _PorcICMS_Infep = value
            End Set
        End Property

        Public Property PorcReduc_Infep() As Field
            Get
                Return _PorcReduc_Infep
            End Get
            Set(ByVal value As Field)
                _PorcReduc_Infep = value
            End Set
        End Property

        Public Property ValBaseIcms_Infep() As Field
            Get
                Return _ValBaseIcms_Infep
            End Get
            Set(ByVal value As Field)
                _ValBaseIcms_Infep = value
            End Set
        End Property

        Public Property ValIcmsProd_infep() As Field
            Get
                Return _ValIcmsProd_infep
            End Get
            Set(ByVal value As Field)
                _ValIcmsProd_infep = value
            End Set
        End Property

        Public Property St_infep() As Field
            Get
                Return _St_infep
            End Get
            Set(ByVal value As Field)
                _St_infep = value
            End Set
        End Property

        Public Property ClassFisc_infep() As Field
            Get
                Return _ClassFisc_infep
            End Get
            Set(ByVal value As Field)
                _ClassFisc_infep = value
            End Set
        End Property

        Public Property ValOutras_infep() As Field
            Get
                Return _ValOutras_infep
            End Get
            Set(ByVal value As Field)
                _ValOutras_infep = value
            End Set
        End Property

        Public Property ValIsenta_infep() As Field
            Get
                Return _ValIsenta_infep
            End Get
            Set(ByVal value As Field)
                _ValIsenta_infep = value
            End Set
        End Property

        Public Property NCM_infep() As Field
            Get
                Return _NCM_infep
            End Get
            Set(ByVal value As Field)
                _NCM_infep = value
            End Set
        End Property

        Public Property CFOP_infep() As Field
            Get
                Return _CFOP_infep
            End Get
            Set(ByVal value As Field)
                _CFOP_infep = value
            End Set
        End Property

        Public Property CreditaIPI_infep() As Field
            Get
                Return _CreditaIPI_infep
            End Get
            Set(ByVal value As Field)
                _CreditaIPI_infep = value
            End Set
        End Property

        Public Property PorcReducIPI_infep() As Field
            Get
                Return _PorcReducIPI_infep
            End Get
            Set(ByVal value As Field)
                _PorcReducIPI_infep = value
            End Set
        End Property

        Public Property ValBaseIPI_infep() As Field
            Get
                Return _ValBaseIPI_infep
            End Get
            Set(ByVal value As Field)
                _ValBaseIPI_infep = value
            End Set
        End Property

        Public Property ValOutrasIPI_infep() As Field
            Get
                Return _ValOutrasIPI_infep
            End Get
            Set(ByVal value As Field)
                _ValOutrasIPI_infep = value
            End Set
        End Property

        Public Property ValIsentaIPI_infep() As Field
            Get
                Return _ValIsentaIPI_infep
            End Get
            Set(ByVal value As Field)
                _ValIsentaIPI_infep = value
            End Set
        End Property

        ''' <summary>
        ''' The getter and setter follow the same pattern as every property in MyFields: no
        ''' conversion, validation or defaulting happens on the way in or out. Any rule about what
        ''' value a slot should hold has to be enforced by the code that assigns it.
        ''' </summary>
        Public Property ValFrete_infep() As Field
            Get
                Return _ValFrete_infep
            End Get
            Set(ByVal value As Field)
                _ValFrete_infep = value
            End Set
        End Property

        Public Property ValSeguro_infep() As Field
            Get
                Return _ValSeguro_infep
            End Get
            Set(ByVal value As Field)
                _ValSeguro_infep = value
            End Set
        End Property

        Public Property ValDespAcess_infep() As Field
            Get
                Return _ValDespAcess_infep
            End Get
            Set(ByVal value As Field)
                _ValDespAcess_infep = value
            End Set
        End Property

        Public Property ValDesconto_infep() As Field
            Get
                Return _ValDesconto_infep
            End Get
            Set(ByVal value As Field)
                _ValDesconto_infep = value
            End Set
        End Property

        Public Property ValBaseICMSFrete_infep() As Field
            Get
                Return _ValBaseICMSFrete_infep
            End Get
            Set(ByVal value As Field)
                _ValBaseICMSFrete_infep = value
            End Set
        End Property

        Public Property ValICMSFrete_infep() As Field
            Get
                Return _ValICMSFrete_infep
            End Get
            Set(ByVal value As Field)
                _ValICMSFrete_infep = value
            End Set
        End Property

        Public Property ValOutrasFrete_infep() As Field
            Get
                Return _ValOutrasFrete_infep
            End Get
            Set(ByVal value As Field)
                _ValOutrasFrete_infep = value
            End Set
        End Property

        Public Property ValIsentaFrete_infep() As Field
            Get
                Return _ValIsentaFrete_infep
            End Get
            Set(ByVal value As Field)
                _ValIsentaFrete_infep = value
            End Set
        End Property

        Public Property ValBaseICMSSeguro_infep() As Field
            Get
                Return _ValBaseICMSSeguro_infep
            End Get
            Set(ByVal value As Field)
                _ValBaseICMSSeguro_infep = value
            End Set
        End Property

        Public Property ValICMSSeguro_infep() As Field
            Get
                Return _ValICMSSeguro_infep
            End Get
            Set(ByVal value As Field)
                _ValICMSSeguro_infep = value
            End Set
        End Property

        Public Property ValOutrasSeguro_infep() As Field
            Get
                Return _ValOutrasSeguro_infep
            End Get
            Set(ByVal value As Field)
                _ValOutrasSeguro_infep = value
            End Set
        End Property

        Public Property ValIsentaSeguro_infep() As Field
            Get
                Return _ValIsentaSeguro_infep
            End Get
            Set(ByVal value As Field)
                _ValIsentaSeguro_infep = value
            End Set
        End Property

        Public Property ValBaseICMSDespAcess_infep() As Field
            Get
                Return _ValBaseICMSDespAcess_infep
            End Get
            Set(ByVal value As Field)
                _ValBaseICMSDespAcess_infep = value
            End Set
        End Property

        Public Property ValICMSDespAcess_infep() As Field
            Get
                Return _ValICMSDespAcess_infep
            End Get
            Set(ByVal value As Field)
                _ValICMSDespAcess_infep = value
            End Set
        End Property

        Public Property ValOutrasDespAcess_infep() As Field
            Get
                Return _ValOutrasDespAcess_infep
            End Get
            Set(ByVal value As Field)
                _ValOutrasDespAcess_infep = value
            End Set
        End Property

        Public Property ValIsentaDespAcess_infep() As Field
            Get
                Return _ValIsentaDespAcess_infep
            End Get
            Set(ByVal value As Field)
                _ValIsentaDespAcess_infep = value
            End Set
        End Property

        ''' <summary>
        ''' Setting one property never touches another, even where names look related. Keeping
        ''' several related slots consistent with each other is left entirely to the caller.
        ''' </summary>
        Public Property ValBaseICMSSub_infep() As Field
            Get
                Return _ValBaseICMSSub_infep
            End Get
            Set(ByVal value As Field)
                _ValBaseICMSSub_infep = value
            End Set
        End Property

        Public Property ValICMSSub_infep() As Field
            Get
                Return _ValICMSSub_infep
            End Get
            Set(ByVal value As Field)
                _ValICMSSub_infep = value
            End Set
        End Property

        Public Property PorcICMSSub_infep() As Field
            Get
                Return _PorcICMSSub_infep
            End Get
            Set(ByVal value As Field)
                _PorcICMSSub_infep = value
            End Set
        End Property

        Public Property Tipo_infep() As Field
            Get
                Return _Tipo_infep
            End Get
            Set(ByVal value As Field)
                _Tipo_infep = value
            End Set
        End Property

        Public Property NumSTPis_infep() As Field
            Get
                Return _NumSTPis_infep
            End Get
            Set(ByVal value As Field)
                _NumSTPis_infep = value
            End Set
        End Property

        Public Property NumSTCofins_infep() As Field
            Get
                Return _NumSTCofins_infep
            End Get
            Set(ByVal value As Field)
                _NumSTCofins_infep = value
            End Set
        End Property

        Public Property ValBasePisCredito_infep() As Field
            Get
                Return _ValBasePisCredito_infep
            End Get
            Set(ByVal value As Field)
                _ValBasePisCredito_infep = value
            End Set
        End Property

        Public Property PorcPisCredito_infep() As Field
            Get
                Return _PorcPisCredito_infep
            End Get
            Set(ByVal value As Field)
                _PorcPisCredito_infep = value
            End Set
        End Property

        Public Property ValPisCredito_infep() As Field
            Get
                Return _ValPisCredito_infep
            End Get
            Set(ByVal value As Field)
                _ValPisCredito_infep = value
            End Set
        End Property

        Public Property ValBaseCofinsCredito_infep() As Field
            Get
                Return _ValBaseCofinsCredito_infep
            End Get
            Set(ByVal value As Field)
                _ValBaseCofinsCredito_infep = value
            End Set
        End Property

        Public Property PorcCofinsCredito_infep() As Field
            Get
                Return _PorcCofinsCredito_infep
            End Get
            Set(ByVal value As Field)
                _PorcCofinsCredito_infep = value
            End Set
        End Property

        Public Property ValCofinsCredito_infep() As Field
            Get
                Return _ValCofinsCredito_infep
            End Get
            Set(ByVal value As Field)
                _ValCofinsCredito_infep = value
            End Set
        End Property

        Public Property NaturezaCredito_infep() As Field
            Get
                Return _NaturezaCredito_infep
            End Get
            Set(ByVal value As Field)
                _NaturezaCredito_infep = value
            End Set
        End Property

        ''' <summary>
        ''' STPis_infep behaves like the properties before it. Its backing field starts as Nothing
        ''' and is replaced by reference on each set.
        ''' </summary>
        Public Property STPis_infep() As Field
            Get
                Return _STPis_infep
            End Get
            Set(ByVal value As Field)
                _STPis_infep = value
            End Set
        End Property

    End Class

End Class
