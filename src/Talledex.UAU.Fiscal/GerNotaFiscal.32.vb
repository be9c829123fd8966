' Declares, inside the partial GerNotaFiscal class, the nested partial DadosItensNFProdutoDTO,
' which carries the tax and value figures of one product line. Those figures cover ICMS and its
' substitution, PIS, COFINS, IPI split by Frete, Seguro and DespAcess, the Simples Nacional
' credit, destination-state and deferred ICMS, and the CBS and IBS rates and values. Every
' property is a plain get/set pair over a field with the same name and a leading underscore, so
' data goes in by assignment and comes out by reading with no logic in between. No property reads
' or writes any other, so there is no required call order. Related groups, such as base, rate and
' value or number, code and description, stay consistent only if the caller writes them together.
Partial Public Class GerNotaFiscal

#Region "Class DadosItensNFProdutoDTO"
    Partial Public Class DadosItensNFProdutoDTO

#Region "Privates - Novos campos"

#End Region

#Region "Properties - Campo da Tabela [dbo].[DadosItensNFProduto]"

        ''' <summary>
        ''' Each property stores and returns its value exactly as given, with no rounding, range
        ''' check or Nothing-to-empty conversion. Negative amounts, NaN and rates on any scale
        ''' all pass through unchanged.
        ''' </summary>
        Public Property ValIsentaSeguro_infp As Double
            Get
                ' Reading goes straight to the underscore field, so the Seguro exempt amount comes
                ' back as last written, and no other Seguro figure on this line is consulted or
                ' adjusted.
                Return _ValIsentaSeguro_infp
            End Get
            Set(ByVal value As Double)
                ' Assignment replaces the field outright. No property here sums the Isenta, Outras
                ' and base portions, so a caller splitting one charge must write every portion it
                ' uses.
                _ValIsentaSeguro_infp = value
            End Set
        End Property

        ''' <summary>
        ''' The DespAcess group is five separate numbers: the amount, its ICMS base, the ICMS on it,
        ''' and its Outras and Isenta portions. For an amount of 100 with a base of 60, Outras of 40
        ''' and Isenta of 0, all four others must be assigned, because changing only this amount
        ''' leaves them at their old values.
        ''' </summary>
        Public Property ValDespAcess_infp As Double
            Get
                Return _ValDespAcess_infp
            End Get
            Set(ByVal value As Double)
                _ValDespAcess_infp = value
            End Set
        End Property

        ''' <summary>
        ''' The ICMS base for DespAcess is held as given and is not clamped to ValDespAcess_infp, so
        ''' a base larger than the charge is kept as is.
        ''' </summary>
        Public Property ValBaseICMSDespAcess_infp As Double
            Get
                Return _ValBaseICMSDespAcess_infp
            End Get
            Set(ByVal value As Double)
                _ValBaseICMSDespAcess_infp = value
            End Set
        End Property

        ''' <summary>
        ''' The ICMS on DespAcess is not computed from ValBaseICMSDespAcess_infp and any rate, so a
        ''' base of 60 produces no tax value here until the caller assigns one.
        ''' </summary>
        Public Property ValICMSDespAcess_infp As Double
            Get
                Return _ValICMSDespAcess_infp
            End Get
            Set(ByVal value As Double)
                _ValICMSDespAcess_infp = value
            End Set
        End Property

        ''' <summary>
        ''' The Outras and Isenta portions of DespAcess are stored apart from the base, and nothing
        ''' checks that base, Outras and Isenta together equal ValDespAcess_infp.
        ''' </summary>
        Public Property ValOutrasDespAcess_infp As Double
            Get
                Return _ValOutrasDespAcess_infp
            End Get
            Set(ByVal value As Double)
                _ValOutrasDespAcess_infp = value
            End Set
        End Property

        Public Property ValIsentaDespAcess_infp As Double
            Get
                Return _ValIsentaDespAcess_infp
            End Get
            Set(ByVal value As Double)
                _ValIsentaDespAcess_infp = value
            End Set
        End Property

        ''' <summary>
        ''' Storing the discount has no effect on other fields. Neither ValorLiquido_infp nor any
        ''' tax base is reduced when it changes, so the caller decides where the discount is
        ''' applied.
        ''' </summary>
        Public Property ValDesconto_infp As Double
            Get
                Return _ValDesconto_infp
            End Get
            Set(ByVal value As Double)
                _ValDesconto_infp = value
            End Set
        End Property

        ''' <summary>
        ''' The substitution base, value and rate stand apart. With a base of 1000 and a
        ''' PorcICMSSub_infp of 18, ValICMSSub_infp still holds whatever was assigned last, not 180,
        ''' until the caller writes it.
        ''' </summary>
        Public Property ValBaseICMSSub_infp As Double
            Get
                Return _ValBaseICMSSub_infp
            End Get
            Set(ByVal value As Double)
                _ValBaseICMSSub_infp = value
            End Set
        End Property

        Public Property ValICMSSub_infp As Double
            Get
                Return _ValICMSSub_infp
            End Get
            Set(ByVal value As Double)
                _ValICMSSub_infp = value
            End Set
        End Property

        ''' <summary>
        ''' The getter returns the same Double that was stored, so a consumer must know whether the
        ''' caller wrote 18 or 0.18.
        ''' </summary>
        Public Property PorcICMSSub_infp As Double
            Get
                Return _PorcICMSSub_infp
            End Get
            Set(ByVal value As Double)
                _PorcICMSSub_infp = value
            End Set
        End Property

        ''' <summary>
        ''' Setting the PIS situation number does not fill STPis_infp or DescricaoSTPis_infp, so
        ''' all three must be assigned together to stay consistent.
        ''' </summary>
        Public Property NumSTPis_infp As String
            Get
                ' Returns the stored number string as is; STPis_infp and DescricaoSTPis_infp are
                ' not looked up from it.
                Return _NumSTPis_infp
            End Get
            Set(ByVal value As String)
                ' Replacing the number leaves the code and description from an earlier assignment
                ' in place, which can pair a new number with an old description.
                _NumSTPis_infp = value
            End Set
        End Property

        Public Property STPis_infp As String
            Get
                Return _STPis_infp
            End Get
            Set(ByVal value As String)
                _STPis_infp = value
            End Set
        End Property

        Public Property DescricaoSTPis_infp As String
            Get
                Return _DescricaoSTPis_infp
            End Get
            Set(ByVal value As String)
                _DescricaoSTPis_infp = value
            End Set
        End Property

        ''' <summary>
        ''' The COFINS situation triple mirrors the PIS one. The number, code and description are
        ''' three plain strings with no link between them, so each must be written when any of them
        ''' changes.
        ''' </summary>
        Public Property NumSTCofins_infp As String
            Get
                Return _NumSTCofins_infp
            End Get
            Set(ByVal value As String)
                _NumSTCofins_infp = value
            End Set
        End Property

        Public Property STCofins_infp As String
            Get
                Return _STCofins_infp
            End Get
            Set(ByVal value As String)
                _STCofins_infp = value
            End Set
        End Property

        Public Property DescricaoSTCofins_infp As String
            Get
                Return _DescricaoSTCofins_infp
            End Get
            Set(ByVal value As String)
                _DescricaoSTCofins_infp = value
            End Set
        End Property

        ''' <summary>
        ''' Tipo_infp is a free string with no set of allowed values checked, so any text, including
        ''' Nothing, is kept and returned.
        ''' </summary>
        Public Property Tipo_infp As String
            Get
                Return _Tipo_infp
            End Get
            Set(ByVal value As String)
                _Tipo_infp = value
            End Set
        End Property

        ''' <summary>
        ''' The PIS debit value is not derived from the base and rate here. A caller that
        ''' changes ValBasePisDebito_infp or PorcPisDebito_infp must set ValPisDebito_infp as
        ''' well.
        ''' </summary>
        Public Property ValBasePisDebito_infp As Double
            Get
                ' Returned unchanged. With a base of 500 and a rate of 1.65, ValPisDebito_infp is
                ' not filled with 8.25 by this class and stays at its last assigned value.
                Return _ValBasePisDebito_infp
            End Get
            Set(ByVal value As Double)
                ' Writing the base does not touch PorcPisDebito_infp or ValPisDebito_infp, so the
                ' three may disagree until all are set.
                _ValBasePisDebito_infp = value
            End Set
        End Property

        Public Property PorcPisDebito_infp As Double
            Get
                Return _PorcPisDebito_infp
            End Get
            Set(ByVal value As Double)
                _PorcPisDebito_infp = value
            End Set
        End Property

        Public Property ValPisDebito_infp As Double
            Get
                Return _ValPisDebito_infp
            End Get
            Set(ByVal value As Double)
                _ValPisDebito_infp = value
            End Set
        End Property

        ''' <summary>
        ''' The COFINS debit base, rate and value are three separate stored numbers, updated
        ''' independently just like the PIS ones.
        ''' </summary>
        Public Property ValBaseCofinsDebito_infp As Double
            Get
                ' Returned as stored. With a base of 500 and a rate of 7.6, the value getter does
                ' not yield 38, because ValCofinsDebito_infp changes only through its own setter.
                Return _ValBaseCofinsDebito_infp
            End Get
            Set(ByVal value As Double)
                _ValBaseCofinsDebito_infp = value
            End Set
        End Property

        Public Property PorcCofinsDebito_infp As Double
            Get
                Return _PorcCofinsDebito_infp
            End Get
            Set(ByVal value As Double)
                _PorcCofinsDebito_infp = value
            End Set
        End Property

        Public Property ValCofinsDebito_infp As Double
            Get
                Return _ValCofinsDebito_infp
            End Get
            Set(ByVal value As Double)
                _ValCofinsDebito_infp = value
            End Set
        End Property

        ''' <summary>
        ''' The EAN code is kept as a string, so leading zeros survive, and no length or check-digit
        ''' validation is done here.
        ''' </summary>
        Public Property CodigoEAN_infp As String
            Get
                Return _CodigoEAN_infp
            End Get
            Set(ByVal value As String)
                _CodigoEAN_infp = value
            End Set
        End Property

        ''' <summary>
        ''' ModalidadeBaseICMS_infp and ModalidadeBaseICMSSub_infp are separate strings. Setting the
        ''' modality for one base says nothing about the other, and neither affects any number here.
        ''' </summary>
        Public Property ModalidadeBaseICMS_infp As String
            Get
                Return _ModalidadeBaseICMS_infp
            End Get
            Set(ByVal value As String)
                _ModalidadeBaseICMS_infp = value
            End Set
        End Property

        Public Property ModalidadeBaseICMSSub_infp As String
            Get
                Return _ModalidadeBaseICMSSub_infp
            End Get
            Set(ByVal value As String)
                _ModalidadeBaseICMSSub_infp = value
            End Set
        End Property

        ''' <summary>
        ''' The substitution margin and reduction percentages are only stored. ValBaseICMSSub_infp
        ''' is not raised by the margin or lowered by the reduction, so with a value of 100, a
        ''' margin of 40 and no reduction, the base stays at its assigned value rather than 140.
        ''' </summary>
        Public Property PorcMargemICMSSub_infp As Double
            Get
                Return _PorcMargemICMSSub_infp
            End Get
            Set(ByVal value As Double)
                _PorcMargemICMSSub_infp = value
            End Set
        End Property

        Public Property PorcReducICMSSub_infp As Double
            Get
                Return _PorcReducICMSSub_infp
            End Get
            Set(ByVal value As Double)
                _PorcReducICMSSub_infp = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing ties StIPI_infp to NumSTIPI_infp or DescricaoSTIPI_infp further on, so the IPI
        ''' situation held in these places can differ.
        ''' </summary>
        Public Property StIPI_infp As String
            Get
                Return _StIPI_infp
            End Get
            Set(ByVal value As String)
                _StIPI_infp = value
            End Set
        End Property

        ''' <summary>
        ''' MotivoDesoneracaoICMS_infp is not linked to ValCMSDesonerado_infp, so a motive can sit
        ''' beside a zero value, and a value can be stored with no motive.
        ''' </summary>
        Public Property MotivoDesoneracaoICMS_infp As String
            Get
                Return _MotivoDesoneracaoICMS_infp
            End Get
            Set(ByVal value As String)
                _MotivoDesoneracaoICMS_infp = value
            End Set
        End Property

        ''' <summary>
        ''' NumSTIcms_infp and DescricaoSTICMS_infp form a number-and-description pair that is
        ''' stored independently; setting the number leaves the description as it was.
        ''' </summary>
        Public Property NumSTIcms_infp As String
            Get
                Return _NumSTIcms_infp
            End Get
            Set(ByVal value As String)
                _NumSTIcms_infp = value
            End Set
        End Property

        Public Property DescricaoSTICMS_infp As String
            Get
                Return _DescricaoSTICMS_infp
            End Get
            Set(ByVal value As String)
                _DescricaoSTICMS_infp = value
            End Set
        End Property

        ''' <summary>
        ''' The net value is stored, not computed, so it does not follow changes to
        ''' ValDesconto_infp or to any tax amount on this line.
        ''' </summary>
        Public Property ValorLiquido_infp As Double
            Get
                ' Reads the stored net figure. With ValDesconto_infp at 50 and tax amounts of 120
                ' on the line, the getter still returns only what the caller last assigned here.
                Return _ValorLiquido_infp
            End Get
            Set(ByVal value As Double)
                _ValorLiquido_infp = value
            End Set
        End Property

        ''' <summary>
        ''' CodNatOper_infp is not resolved to DescrNatOper_infp here, so the caller writes both
        ''' strings.
        ''' </summary>
        Public Property CodNatOper_infp As String
            Get
                Return _CodNatOper_infp
            End Get
            Set(ByVal value As String)
                _CodNatOper_infp = value
            End Set
        End Property

        Public Property DescrNatOper_infp As String
            Get
                Return _DescrNatOper_infp
            End Get
            Set(ByVal value As String)
                _DescrNatOper_infp = value
            End Set
        End Property

        ''' <summary>
        ''' This IPI number-and-description pair sits alongside StIPI_infp, and changing any one of
        ''' the three leaves the other two unchanged.
        ''' </summary>
        Public Property NumSTIPI_infp As String
            Get
                Return _NumSTIPI_infp
            End Get
            Set(ByVal value As String)
                _NumSTIPI_infp = value
            End Set
        End Property

        Public Property DescricaoSTIPI_infp As String
            Get
                Return _DescricaoSTIPI_infp
            End Get
            Set(ByVal value As String)
                _DescricaoSTIPI_infp = value
            End Set
        End Property

        ''' <summary>
        ''' NumAplicao_infp pairs with DescrAplicacao_infp, and the description is not looked up
        ''' from the number.
        ''' </summary>
        Public Property NumAplicao_infp As String
            Get
                Return _NumAplicao_infp
            End Get
            Set(ByVal value As String)
                _NumAplicao_infp = value
            End Set
        End Property

        Public Property DescrAplicacao_infp As String
            Get
                Return _DescrAplicacao_infp
            End Get
            Set(ByVal value As String)
                _DescrAplicacao_infp = value
            End Set
        End Property

        ''' <summary>
        ''' CEST_infp is kept as text, so leading zeros and any punctuation pass through unchanged.
        ''' </summary>
        Public Property CEST_infp As String
            Get
                Return _CEST_infp
            End Get
            Set(ByVal value As String)
                _CEST_infp = value
            End Set
        End Property

        ''' <summary>
        ''' Origem_infp is held as a string, so a digit code keeps any leading zero and is never
        ''' parsed.
        ''' </summary>
        Public Property Origem_infp As String
            Get
                Return _Origem_infp
            End Get
            Set(ByVal value As String)
                _Origem_infp = value
            End Set
        End Property

        ''' <summary>
        ''' The CSOSN number, code and description are independent strings. Filling one leaves
        ''' the others as they were.
        ''' </summary>
        Public Property NumCSOSN_infp As String
            Get
                ' Returned as stored; CSOSN_infp and DescrCSOSN_infp are not derived from this
                ' number.
                Return _NumCSOSN_infp
            End Get
            Set(ByVal value As String)
                _NumCSOSN_infp = value
            End Set
        End Property

        Public Property CSOSN_infp As String
            Get
                Return _CSOSN_infp
            End Get
            Set(ByVal value As String)
                _CSOSN_infp = value
            End Set
        End Property

        Public Property DescrCSOSN_infp As String
            Get
                Return _DescrCSOSN_infp
            End Get
            Set(ByVal value As String)
                _DescrCSOSN_infp = value
            End Set
        End Property

        ''' <summary>
        ''' The Simples Nacional credit value is stored apart from its rate, and nothing
        ''' recalculates it when the rate changes.
        ''' </summary>
        Public Property PorcCreditoSimplesNacional_infp As Double
            Get
                ' Returned unchanged. For a line worth 1000 and a rate of 2.5,
                ' ValCreditoSimplesNacional_infp is not set to 25 by this getter or by any setter
                ' here.
                Return _PorcCreditoSimplesNacional_infp
            End Get
            Set(ByVal value As Double)
                _PorcCreditoSimplesNacional_infp = value
            End Set
        End Property

        Public Property ValCreditoSimplesNacional_infp As Double
            Get
                Return _ValCreditoSimplesNacional_infp
            End Get
            Set(ByVal value As Double)
                _ValCreditoSimplesNacional_infp = value
            End Set
        End Property

        ''' <summary>
        ''' The IPI on Frete is split into base, value, Outras and Isenta, like the Seguro and
        ''' DespAcess groups that follow. Each of these twelve fields is written separately, and
        ''' none is summed into ValTotBaseIPI_infp or ValTotIPI_infp.
        ''' </summary>
        Public Property ValBaseIPIFrete_infp As Double
            Get
                Return _ValBaseIPIFrete_infp
            End Get
            Set(ByVal value As Double)
                _ValBaseIPIFrete_infp = value
            End Set
        End Property

        ''' <summary>
        ''' The IPI on Frete is not computed from ValBaseIPIFrete_infp, so a base of 200 leaves this
        ''' value at its last assignment.
        ''' </summary>
        Public Property ValIPIFrete_infp As Double
            Get
                Return _ValIPIFrete_infp
            End Get
            Set(ByVal value As Double)
                _ValIPIFrete_infp = value
            End Set
        End Property

        Public Property ValOutrasIPIFrete_infp As Double
            Get
                Return _ValOutrasIPIFrete_infp
            End Get
            Set(ByVal value As Double)
                _ValOutrasIPIFrete_infp = value
            End Set
        End Property

        Public Property ValIsentaIPIFrete_infp As Double
            Get
                Return _ValIsentaIPIFrete_infp
            End Get
            Set(ByVal value As Double)
                _ValIsentaIPIFrete_infp = value
            End Set
        End Property

        ''' <summary>
        ''' Seguro uses the same four-way split as Frete above. Writing ValBaseIPISeguro_infp does
        ''' not clear or adjust the Outras or Isenta portions.
        ''' </summary>
        Public Property ValBaseIPISeguro_infp As Double
            Get
                Return _ValBaseIPISeguro_infp
            End Get
            Set(ByVal value As Double)
                _ValBaseIPISeguro_infp = value
            End Set
        End Property

        Public Property ValIPISeguro_infp As Double
            Get
                Return _ValIPISeguro_infp
            End Get
            Set(ByVal value As Double)
                _ValIPISeguro_infp = value
            End Set
        End Property

        Public Property ValOutrasIPISeguro_infp As Double
            Get
                Return _ValOutrasIPISeguro_infp
            End Get
            Set(ByVal value As Double)
                _ValOutrasIPISeguro_infp = value
            End Set
        End Property

        Public Property ValIsentaIPISeguro_infp As Double
            Get
                Return _ValIsentaIPISeguro_infp
            End Get
            Set(ByVal value As Double)
                _ValIsentaIPISeguro_infp = value
            End Set
        End Property

        ''' <summary>
        ''' This is the last of the three per-charge IPI groups. ValBaseIPIDespAcess_infp is
        ''' separate from ValBaseICMSDespAcess_infp, so the ICMS and IPI bases for the same charge
        ''' may hold different numbers.
        ''' </summary>
        Public Property ValBaseIPIDespAcess_infp As Double
            Get
                Return _ValBaseIPIDespAcess_infp
            End Get
            Set(ByVal value As Double)
                _ValBaseIPIDespAcess_infp = value
            End Set
        End Property

        Public Property ValIPIDespAcess_infp As Double
            Get
                Return _ValIPIDespAcess_infp
            End Get
            Set(ByVal value As Double)
                _ValIPIDespAcess_infp = value
            End Set
        End Property

        Public Property ValOutrasIPIDespAcess_infp As Double
            Get
                Return _ValOutrasIPIDespAcess_infp
            End Get
            Set(ByVal value As Double)
                _ValOutrasIPIDespAcess_infp = value
            End Set
        End Property

        Public Property ValIsentaIPIDespAcess_infp As Double
            Get
                Return _ValIsentaIPIDespAcess_infp
            End Get
            Set(ByVal value As Double)
                _ValIsentaIPIDespAcess_infp = value
            End Set
        End Property

        ''' <summary>
        ''' Set this after the per-charge IPI bases are final, because later changes to those
        ''' fields are not reflected here.
        ''' </summary>
        Public Property ValTotBaseIPI_infp As Double
            Get
                ' Returned as stored. With Frete, Seguro and DespAcess IPI bases of 200, 50 and
                ' 30, this getter returns 280 only if the caller assigned 280.
                Return _ValTotBaseIPI_infp
            End Get
            Set(ByVal value As Double)
                _ValTotBaseIPI_infp = value
            End Set
        End Property

        ''' <summary>
        ''' ValTotIPI_infp is likewise a stored total and is not the sum of ValIPIFrete_infp,
        ''' ValIPISeguro_infp and ValIPIDespAcess_infp.
        ''' </summary>
        Public Property ValTotIPI_infp As Double
            Get
                Return _ValTotIPI_infp
            End Get
            Set(ByVal value As Double)
                _ValTotIPI_infp = value
            End Set
        End Property

        ''' <summary>
        ''' The ICMS total base and value are set by the caller in the same way as the IPI
        ''' totals and do not track the ICMS fields above.
        ''' </summary>
        Public Property ValTotBaseICMS_infp As Double
            Get
                ' Returned as last assigned, independent of ValBaseICMSDespAcess_infp and of the
                ' substitution base.
                Return _ValTotBaseICMS_infp
            End Get
            Set(ByVal value As Double)
                _ValTotBaseICMS_infp = value
            End Set
        End Property

        Public Property ValTotICMS_infp As Double
            Get
                Return _ValTotICMS_infp
            End Get
            Set(ByVal value As Double)
                _ValTotICMS_infp = value
            End Set
        End Property

        ''' <summary>
        ''' ContaPlc_infp is a free string and is not checked against any list here.
        ''' </summary>
        Public Property ContaPlc_infp As String
            Get
                Return _ContaPlc_infp
            End Get
            Set(ByVal value As String)
                _ContaPlc_infp = value
            End Set
        End Property

        ''' <summary>
        ''' The destination-state ICMS base, rates and value are four unrelated stored numbers,
        ''' and no split between the interstate and destination rates is enforced.
        ''' </summary>
        Public Property ValBaseICMSUFDest_infp As Double
            Get
                ' Returned as stored. With a base of 1000, a destination rate of 18 and an
                ' interstate rate of 12, ValICMSUFDest_infp does not become 60 here and keeps its
                ' assigned value.
                Return _ValBaseICMSUFDest_infp
            End Get
            Set(ByVal value As Double)
                _ValBaseICMSUFDest_infp = value
            End Set
        End Property

        Public Property PorcICMSUFDest_infp As Double
            Get
                Return _PorcICMSUFDest_infp
            End Get
            Set(ByVal value As Double)
                _PorcICMSUFDest_infp = value
            End Set
        End Property

        Public Property PorcICMSInter_infp As Double
            Get
                Return _PorcICMSInter_infp
            End Get
            Set(ByVal value As Double)
                _PorcICMSInter_infp = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning the value does not back-fill the base or the rates, so a nonzero
        ''' ValICMSUFDest_infp can sit beside a zero base.
        ''' </summary>
        Public Property ValICMSUFDest_infp As Double
            Get
                Return _ValICMSUFDest_infp
            End Get
            Set(ByVal value As Double)
                _ValICMSUFDest_infp = value
            End Set
        End Property

        ''' <summary>
        ''' The deferred ICMS value is kept apart from its rate, so both must be written
        ''' together.
        ''' </summary>
        Public Property PorcICMSDiferido_infp As Double
            Get
                ' Returned unchanged. A deferral rate of 100 does not zero ValTotICMS_infp or any
                ' other ICMS value here.
                Return _PorcICMSDiferido_infp
            End Get
            Set(ByVal value As Double)
                _PorcICMSDiferido_infp = value
            End Set
        End Property

        Public Property ValICMSDiferido_infp As Double
            Get
                Return _ValICMSDiferido_infp
            End Get
            Set(ByVal value As Double)
                _ValICMSDiferido_infp = value
            End Set
        End Property

        ''' <summary>
        ''' CodigoTbfi_infp is a plain string with no lookup or validation.
        ''' </summary>
        Public Property CodigoTbfi_infp As String
            Get
                Return _CodigoTbfi_infp
            End Get
            Set(ByVal value As String)
                _CodigoTbfi_infp = value
            End Set
        End Property

        ''' <summary>
        ''' ValCMSDesonerado_infp is stored as given and is not subtracted from ValorLiquido_infp or
        ''' from any ICMS total in this class.
        ''' </summary>
        Public Property ValCMSDesonerado_infp As Double
            Get
                Return _ValCMSDesonerado_infp
            End Get
            Set(ByVal value As Double)
                _ValCMSDesonerado_infp = value
            End Set
        End Property

        ''' <summary>
        ''' The CBS classification number, code and description stay in step only if the caller
        ''' writes all three.
        ''' </summary>
        Public Property ClassTribCBS_infp As String
            Get
                ' Returned as stored; NumCTCBS_infp and DescricaoClassTrib_infp are not filled
                ' from it.
                Return _ClassTribCBS_infp
            End Get
            Set(ByVal value As String)
                _ClassTribCBS_infp = value
            End Set
        End Property

        Public Property NumCTCBS_infp As String
            Get
                Return _NumCTCBS_infp
            End Get
            Set(ByVal value As String)
                _NumCTCBS_infp = value
            End Set
        End Property

        Public Property DescricaoClassTrib_infp As String
            Get
                Return _DescricaoClassTrib_infp
            End Get
            Set(ByVal value As String)
                _DescricaoClassTrib_infp = value
            End Set
        End Property

        ''' <summary>
        ''' STCBS_infp, NumSTCBS_infp and DescricaoSitTrib_infp form a second triple, for the
        ''' situation rather than the classification. Its strings are just as independent of each
        ''' other and of the triple above.
        ''' </summary>
        Public Property STCBS_infp As String
            Get
                Return _STCBS_infp
            End Get
            Set(ByVal value As String)
                _STCBS_infp = value
            End Set
        End Property

        Public Property NumSTCBS_infp As String
            Get
                Return _NumSTCBS_infp
            End Get
            Set(ByVal value As String)
                _NumSTCBS_infp = value
            End Set
        End Property

        Public Property DescricaoSitTrib_infp As String
            Get
                Return _DescricaoSitTrib_infp
            End Get
            Set(ByVal value As String)
                _DescricaoSitTrib_infp = value
            End Set
        End Property

        ''' <summary>
        ''' The Reg classification and situation fields are a second, separate set. Copying or
        ''' clearing the plain set does not touch them.
        ''' </summary>
        Public Property ClassTribCBSReg_infp As String
            Get
                ' Returned as stored. No Reg string falls back to its plain counterpart, so an
                ' unset ClassTribCBSReg_infp does not return ClassTribCBS_infp.
                Return _ClassTribCBSReg_infp
            End Get
            Set(ByVal value As String)
                _ClassTribCBSReg_infp = value
            End Set
        End Property

        Public Property NumCTCBSReg_infp As String
            Get
                Return _NumCTCBSReg_infp
            End Get
            Set(ByVal value As String)
                _NumCTCBSReg_infp = value
            End Set
        End Property

        Public Property DescricaoClassTribReg_infp As String
            Get
                Return _DescricaoClassTribReg_infp
            End Get
            Set(ByVal value As String)
                _DescricaoClassTribReg_infp = value
            End Set
        End Property

        ''' <summary>
        ''' The Reg situation triple mirrors STCBS_infp, NumSTCBS_infp and DescricaoSitTrib_infp but
        ''' shares no field with them.
        ''' </summary>
        Public Property STCBSReg_infp As String
            Get
                Return _STCBSReg_infp
            End Get
            Set(ByVal value As String)
                _STCBSReg_infp = value
            End Set
        End Property

        Public Property NumSTCBSReg_infp As String
            Get
                Return _NumSTCBSReg_infp
            End Get
            Set(ByVal value As String)
                _NumSTCBSReg_infp = value
            End Set
        End Property

        Public Property DescricaoSitTribReg_infp As String
            Get
                Return _DescricaoSitTribReg_infp
            End Get
            Set(ByVal value As String)
                _DescricaoSitTribReg_infp = value
            End Set
        End Property

        ''' <summary>
        ''' No value below is derived from this base. If it changes, the CBS, state IBS and
        ''' municipal IBS values keep whatever was last assigned.
        ''' </summary>
        Public Property ValBaseCBSIBS_infp As Double
            Get
                Return _ValBaseCBSIBS_infp
            End Get
            Set(ByVal value As Double)
                _ValBaseCBSIBS_infp = value
            End Set
        End Property

        ''' <summary>
        ''' The CBS reduction percentage is kept apart from the IBS one below, so the two can differ
        ''' for the same line.
        ''' </summary>
        Public Property PorcentReducaoCBS_infp As Double
            Get
                Return _PorcentReducaoCBS_infp
            End Get
            Set(ByVal value As Double)
                _PorcentReducaoCBS_infp = value
            End Set
        End Property

        Public Property PorcCBS_infp As Double
            Get
                Return _PorcCBS_infp
            End Get
            Set(ByVal value As Double)
                _PorcCBS_infp = value
            End Set
        End Property

        ''' <summary>
        ''' The effective CBS rate is stored apart from the nominal rate and the reduction
        ''' percentage, and no relation between the three is checked here.
        ''' </summary>
        Public Property PorcCBSEfetiva_infp As Double
            Get
                ' Returned as stored. With a PorcCBS_infp of 10 and a PorcentReducaoCBS_infp of
                ' 40, this getter gives 6 only if 6 was assigned.
                Return _PorcCBSEfetiva_infp
            End Get
            Set(ByVal value As Double)
                _PorcCBSEfetiva_infp = value
            End Set
        End Property

        ''' <summary>
        ''' ValCBS_infp is not the product of ValBaseCBSIBS_infp and any rate. A base of 1000 at an
        ''' effective rate of 6 gives 60 here only if the caller writes 60.
        ''' </summary>
        Public Property ValCBS_infp As Double
            Get
                Return _ValCBS_infp
            End Get
            Set(ByVal value As Double)
                _ValCBS_infp = value
            End Set
        End Property

        ''' <summary>
        ''' One IBS reduction percentage is stored for the line, and neither PorcIBSUFEfetiva_infp
        ''' nor PorcIBSMunicipioEfetiva_infp is recomputed when it changes.
        ''' </summary>
        Public Property PorcentReducaoIBS_infp As Double
            Get
                Return _PorcentReducaoIBS_infp
            End Get
            Set(ByVal value As Double)
                _PorcentReducaoIBS_infp = value
            End Set
        End Property

        Public Property PorcIBSUF_infp As Double
            Get
                Return _PorcIBSUF_infp
            End Get
            Set(ByVal value As Double)
                _PorcIBSUF_infp = value
            End Set
        End Property

        ''' <summary>
        ''' The effective state IBS rate, like the CBS one, is stored independently of
        ''' PorcIBSUF_infp and PorcentReducaoIBS_infp.
        ''' </summary>
        Public Property PorcIBSUFEfetiva_infp As Double
            Get
                Return _PorcIBSUFEfetiva_infp
            End Get
            Set(ByVal value As Double)
                _PorcIBSUFEfetiva_infp = value
            End Set
        End Property

        ''' <summary>
        ''' ValIBSUF_infp is stored, not computed, and no code here reads ValBaseCBSIBS_infp to
        ''' produce it.
        ''' </summary>
        Public Property ValIBSUF_infp As Double
            Get
                Return _ValIBSUF_infp
            End Get
            Set(ByVal value As Double)
                _ValIBSUF_infp = value
            End Set
        End Property

        ''' <summary>
        ''' The municipal rate is independent of PorcIBSUF_infp, and the state and municipal values
        ''' are two separate stored numbers rather than one split.
        ''' </summary>
        Public Property PorcIBSMunicipio_infp As Double
            Get
                Return _PorcIBSMunicipio_infp
            End Get
            Set(ByVal value As Double)
                _PorcIBSMunicipio_infp = value
            End Set
        End Property

        ''' <summary>
        ''' The effective municipal IBS rate is not derived from the nominal rate or the IBS
        ''' reduction percentage.
        ''' </summary>
        Public Property PorcIBSMunicipioEfetiva_infp As Double
            Get
                Return _PorcIBSMunicipioEfetiva_infp
            End Get
            Set(ByVal value As Double)
                _PorcIBSMunicipioEfetiva_infp = value
            End Set
        End Property

        ''' <summary>
        ''' Returned as stored. Nothing sums ValCBS_infp, ValIBSUF_infp and ValIBSMunicipio_infp
        ''' into a line total.
        ''' </summary>
        Public Property ValIBSMunicipio_infp As Double
            Get
                Return _ValIBSMunicipio_infp
            End Get
            Set(ByVal value As Double)
                _ValIBSMunicipio_infp = value
            End Set
        End Property

        ''' <summary>
        ''' The Reg rates and values are stored independently of the plain CBS and IBS ones.
        ''' Filling only one set leaves the other at 0.
        ''' </summary>
        Public Property PorcCBSReg_infp As Double
            Get
                ' Returned as stored. The Reg group has no effective-rate or reduction fields, so
                ' it is six numbers: a rate and a value each for CBS, state IBS and municipal IBS.
                Return _PorcCBSReg_infp
            End Get
            Set(ByVal value As Double)
                _PorcCBSReg_infp = value
            End Set
        End Property

        ''' <summary>
        ''' ValCBSReg_infp is not derived from PorcCBSReg_infp or from ValBaseCBSIBS_infp.
        ''' </summary>
        Public Property ValCBSReg_infp As Double
            Get
                Return _ValCBSReg_infp
            End Get
            Set(ByVal value As Double)
                _ValCBSReg_infp = value
            End Set
        End Property

        Public Property PorcIBSUFReg_infp As Double
            Get
                Return _PorcIBSUFReg_infp
            End Get
            Set(ByVal value As Double)
                _PorcIBSUFReg_infp = value
            End Set
        End Property

        ''' <summary>
        ''' Returned as stored, and writing the Reg state IBS value leaves ValIBSUF_infp unchanged.
        ''' </summary>
        Public Property ValIBSUFReg_infp As Double
            Get
                Return _ValIBSUFReg_infp
            End Get
            Set(ByVal value As Double)
                _ValIBSUFReg_infp = value
            End Set
        End Property

        Public Property PorcIBSMunicipioReg_infp As Double
            Get
                Return _PorcIBSMunicipioReg_infp
            End Get
            Set(ByVal value As Double)
                _PorcIBSMunicipioReg_infp = value
            End Set
        End Property

        ''' <summary>
        ''' Like the other Reg values, this one is read and written only through this property pair,
        ''' with no check against ValIBSMunicipio_infp.
        ''' </summary>
        Public Property ValIBSMunicipioReg_infp As Double
            Get
                Return _ValIBSMunicipioReg_infp
            End Get
            Set(ByVal value As Double)
                _ValIBSMunicipioReg_infp = value
            End Set
        End Property

#End Region

    End Class
#End Region

End Class
