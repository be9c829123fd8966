' Converts extended DTOs for one outgoing invoice into NFSaida rows: a product line, a service
' line, or an address record. Each function creates a new target row and stamps it with the
' company and invoice number read from the header's xw, so the row belongs to the invoice passed
' in whatever keys the DTO carries. It then copies the DTO field by field. Optional text fields go
' through String.IsNullOrEmpty, optional coded fields through the source's IsColumnNullBase, and
' either test marks the target column null with SetColumnNullBase instead of copying. Nothing is
' saved or attached to the header; each caller receives the built row.
Imports Talledex.UAU.BO
Imports Talledex.UAU.Comp.Fin
Imports Talledex.UAU.RotinasNotasFiscais
Imports Talledex.UAU.Tributos
Imports Talledex.UAU.Comp.Fat
Imports Talledex.UAU.Helpers
Imports Newtonsoft.Json
Imports Talledex.UAU.Fiscal.ClassesDeNegocio
Imports Talledex.UAU.Comp

Partial Public Class GerNotaFiscal
    Inherits Object
    Implements IDisposable

    ''' <summary>
    ''' Builds one product line of the invoice from an extended product DTO. The header is passed
    ''' ByRef but only read: its company and invoice number become the line's keys, and NumeroItem
    ''' becomes the line number. Values are copied as given and none are recalculated, so totals,
    ''' bases and tax amounts must already be correct in the DTO. Tax codes and classifications that
    ''' may be absent get an explicit null marker, while amounts and rates are always assigned.
    ''' </summary>
    Public Function TraduzirDTONotaFiscaltemProduto(ItemProduto As ItensNotaFiscalProdutoInfoExt, ByRef NotaFiscalSaida As NFSaida.NotaFiscalSaida,
                                                    NumeroItem As Integer) As NFSaida.ItensNotasFiscaisProduto
        Try
            ' The row is only built and returned here. The method neither adds it to
            ' NotaFiscalSaida nor persists it, so the caller decides what happens to it.
            Dim RetornoItemProduto As New NFSaida.ItensNotasFiscaisProduto
            ' Both keys are read through NotaFiscalSaida.xw, so the header must already carry its
            ' company and number. If xw is Nothing, the resulting NullReferenceException reaches
            ' the caller through the rethrow below.
            RetornoItemProduto.Empresa_infp = NotaFiscalSaida.xw.Empresa_nf
            RetornoItemProduto.NumNf_infp = NotaFiscalSaida.xw.Num_nf
            ' CShort rounds and range-checks the item number. A NumeroItem of 3 becomes 3, but
            ' 40000 exceeds the Short range and raises an OverflowException, which is rethrown.
            ' Item sequences therefore must stay at or below 32767.
            RetornoItemProduto.Num_infp = CShort(NumeroItem)
            ' Text rule used throughout: both Nothing and "" in the source produce a null column
            ' on the target, not an empty string. A value of a single space is not empty, so it is
            ' copied unchanged.
            If String.IsNullOrEmpty(ItemProduto.NumProd_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.NumProd_infp)
            Else
                RetornoItemProduto.NumProd_infp = ItemProduto.NumProd_infp
            End If
            If String.IsNullOrEmpty(ItemProduto.DescrProd_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.DescrProd_infp)
            Else
                RetornoItemProduto.DescrProd_infp = ItemProduto.DescrProd_infp
            End If
            If String.IsNullOrEmpty(ItemProduto.Unid_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.Unid_infp)
            Else
                RetornoItemProduto.Unid_infp = ItemProduto.Unid_infp
            End If
            ' Quantity, prices, discount, IPI and ICMS amounts are assigned without a null test.
            ' If the source column is null, the target receives whatever the property getter
            ' yields rather than a null marker.
            RetornoItemProduto.Qtde_infp = ItemProduto.Qtde_infp
            RetornoItemProduto.ValUnit_infp = ItemProduto.ValUnit_infp
            RetornoItemProduto.PorcDescProd_infp = ItemProduto.PorcDescProd_infp
            RetornoItemProduto.ValTotProd_infp = ItemProduto.ValTotProd_infp
            RetornoItemProduto.PorcIPI_Infp = ItemProduto.PorcIPI_Infp
            RetornoItemProduto.ValIpi_infp = ItemProduto.ValIpi_infp
            RetornoItemProduto.IpiIncideICMS_infp = ItemProduto.IpiIncideICMS_infp
            RetornoItemProduto.PorcICMS_Infp = ItemProduto.PorcICMS_Infp
            RetornoItemProduto.PorcReduc_Infp = ItemProduto.PorcReduc_Infp
            RetornoItemProduto.ValBaseIcms_Infp = ItemProduto.ValBaseIcms_Infp
            RetornoItemProduto.ValIcmsProd_infp = ItemProduto.ValIcmsProd_infp
            ' St_infp is the text form of the ICMS tax situation and is tested for emptiness on
            ' its own. Its numeric counterpart NumSTIcms_infp is handled further down with a
            ' separate null test, so the two can disagree.
            If String.IsNullOrEmpty(ItemProduto.St_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.St_infp)
            Else
                RetornoItemProduto.St_infp = ItemProduto.St_infp
            End If
            If String.IsNullOrEmpty(ItemProduto.ClassFisc_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.ClassFisc_infp)
            Else
                RetornoItemProduto.ClassFisc_infp = ItemProduto.ClassFisc_infp
            End If
            RetornoItemProduto.ValOutras_infp = ItemProduto.ValOutras_infp
            RetornoItemProduto.ValIsenta_infp = ItemProduto.ValIsenta_infp
            If String.IsNullOrEmpty(ItemProduto.NCM_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.NCM_infp)
            Else
                RetornoItemProduto.NCM_infp = ItemProduto.NCM_infp
            End If
            If String.IsNullOrEmpty(ItemProduto.ExTIPI_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.ExTIPI_infp)
            Else
                RetornoItemProduto.ExTIPI_infp = ItemProduto.ExTIPI_infp
            End If
            If String.IsNullOrEmpty(ItemProduto.CFOP_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.CFOP_infp)
            Else
                RetornoItemProduto.CFOP_infp = ItemProduto.CFOP_infp
            End If
            ' Coded-field rule: the test reads the source column's null flag, not its value. A
            ' present zero is copied as zero, and only a column flagged null on the DTO becomes
            ' null on the line.
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.IVA_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.IVA_infp)
            Else
                RetornoItemProduto.IVA_infp = ItemProduto.IVA_infp
            End If
            RetornoItemProduto.DebitaIPI_infp = ItemProduto.DebitaIPI_infp
            RetornoItemProduto.PorcReducIPI_infp = ItemProduto.PorcReducIPI_infp
            RetornoItemProduto.ValBaseIPI_infp = ItemProduto.ValBaseIPI_infp
            RetornoItemProduto.ValOutrasIPI_infp = ItemProduto.ValOutrasIPI_infp
            RetornoItemProduto.ValIsentaIPI_infp = ItemProduto.ValIsentaIPI_infp
            ' Freight, insurance and accessory expenses each come with their own ICMS split into
            ' base, tax, other and exempt amounts. All of them are copied as given, and the split
            ' is not checked to add up to the charge.
            RetornoItemProduto.ValFrete_infp = ItemProduto.ValFrete_infp
            RetornoItemProduto.ValSeguro_infp = ItemProduto.ValSeguro_infp
            RetornoItemProduto.ValDespAcess_infp = ItemProduto.ValDespAcess_infp
            RetornoItemProduto.ValDesconto_infp = ItemProduto.ValDesconto_infp
            RetornoItemProduto.ValBaseICMSFrete_infp = ItemProduto.ValBaseICMSFrete_infp
            RetornoItemProduto.ValICMSFrete_infp = ItemProduto.ValICMSFrete_infp
            RetornoItemProduto.ValOutrasFrete_infp = ItemProduto.ValOutrasFrete_infp
            RetornoItemProduto.ValIsentaFrete_infp = ItemProduto.ValIsentaFrete_infp
            RetornoItemProduto.ValBaseICMSSeguro_infp = ItemProduto.ValBaseICMSSeguro_infp
            RetornoItemProduto.ValICMSSeguro_infp = ItemProduto.ValICMSSeguro_infp
            RetornoItemProduto.ValOutrasSeguro_infp = ItemProduto.ValOutrasSeguro_infp
            RetornoItemProduto.ValIsentaSeguro_infp = ItemProduto.ValIsentaSeguro_infp
            RetornoItemProduto.ValBaseICMSDespAcess_infp = ItemProduto.ValBaseICMSDespAcess_infp
            RetornoItemProduto.ValICMSDespAcess_infp = ItemProduto.ValICMSDespAcess_infp
            RetornoItemProduto.ValOutrasDespAcess_infp = ItemProduto.ValOutrasDespAcess_infp
            RetornoItemProduto.ValIsentaDespAcess_infp = ItemProduto.ValIsentaDespAcess_infp
            RetornoItemProduto.ValBaseICMSSub_infp = ItemProduto.ValBaseICMSSub_infp
            RetornoItemProduto.ValICMSSub_infp = ItemProduto.ValICMSSub_infp
            RetornoItemProduto.PorcICMSSub_infp = ItemProduto.PorcICMSSub_infp
            ' On product lines Tipo_infp is nulled when empty. On service lines Tipo_inf is copied
            ' unconditionally, so the two translations treat the type differently.
            If String.IsNullOrEmpty(ItemProduto.Tipo_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.Tipo_infp)
            Else
                RetornoItemProduto.Tipo_infp = ItemProduto.Tipo_infp
            End If
            ' NumSTPis_infp and NumSTCofins_infp are the coded situations and follow the null-flag
            ' rule. The text situations STPis_infp and STCofins_infp are copied later under the
            ' empty-text rule, so each of the four can be null independently.
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.NumSTPis_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.NumSTPis_infp)
            Else
                RetornoItemProduto.NumSTPis_infp = ItemProduto.NumSTPis_infp
            End If
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.NumSTCofins_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.NumSTCofins_infp)
            Else
                RetornoItemProduto.NumSTCofins_infp = ItemProduto.NumSTCofins_infp
            End If
            ' PIS and COFINS debit base, rate and value are copied as three separate numbers with
            ' no arithmetic. For example, a base of 100 and a rate of 1.65 do not force a value of
            ' 1.65; whatever value the DTO holds is stored.
            RetornoItemProduto.ValBasePisDebito_infp = ItemProduto.ValBasePisDebito_infp
            RetornoItemProduto.PorcPisDebito_infp = ItemProduto.PorcPisDebito_infp
            RetornoItemProduto.ValPisDebito_infp = ItemProduto.ValPisDebito_infp
            RetornoItemProduto.ValBaseCofinsDebito_infp = ItemProduto.ValBaseCofinsDebito_infp
            RetornoItemProduto.PorcCofinsDebito_infp = ItemProduto.PorcCofinsDebito_infp
            RetornoItemProduto.ValCofinsDebito_infp = ItemProduto.ValCofinsDebito_infp

            ' An empty EAN code becomes null rather than an empty string, so readers of the row
            ' can tell an absent code by the null marker alone.
            If String.IsNullOrEmpty(ItemProduto.CodigoEAN_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.CodigoEAN_infp)
            Else
                RetornoItemProduto.CodigoEAN_infp = ItemProduto.CodigoEAN_infp
            End If
            ' Both ICMS base modalities, own and substitution, keep their null state from the
            ' source. The substitution margin and reduction percentages that follow are assigned
            ' even when the modality is null.
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.ModalidadeBaseICMS_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.ModalidadeBaseICMS_infp)
            Else
                RetornoItemProduto.ModalidadeBaseICMS_infp = ItemProduto.ModalidadeBaseICMS_infp
            End If
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.ModalidadeBaseICMSSub_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.ModalidadeBaseICMSSub_infp)
            Else
                RetornoItemProduto.ModalidadeBaseICMSSub_infp = ItemProduto.ModalidadeBaseICMSSub_infp
            End If
            RetornoItemProduto.PorcMargemICMSSub_infp = ItemProduto.PorcMargemICMSSub_infp
            RetornoItemProduto.PorcReducICMSSub_infp = ItemProduto.PorcReducICMSSub_infp
            If String.IsNullOrEmpty(ItemProduto.StIPI_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.StIPI_infp)
            Else
                RetornoItemProduto.StIPI_infp = ItemProduto.StIPI_infp
            End If
            ' The desoneration reason and the desonerated amount carry separate null tests. A
            ' reason can be stored with a null amount, or the other way round, exactly as the DTO
            ' has them.
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.MotivoDesoneracaoICMS_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.MotivoDesoneracaoICMS_infp)
            Else
                RetornoItemProduto.MotivoDesoneracaoICMS_infp = ItemProduto.MotivoDesoneracaoICMS_infp
            End If
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.ValCMSDesonerado_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.ValCMSDesonerado_infp)
            Else
                RetornoItemProduto.ValCMSDesonerado_infp = ItemProduto.ValCMSDesonerado_infp
            End If
            ' CodigoTbfi_infp and NumApi_infp below are references to other records. They are
            ' copied only when the source column is not flagged null, so an unset reference stays
            ' null instead of becoming a zero id.
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.CodigoTbfi_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.CodigoTbfi_infp)
            Else
                RetornoItemProduto.CodigoTbfi_infp = ItemProduto.CodigoTbfi_infp
            End If
            ' STPis_infp and STCofins_infp are the text situation codes paired with the numeric
            ' ones copied above. Here an empty string, not a null flag, is what produces a null.
            If String.IsNullOrEmpty(ItemProduto.STPis_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.STPis_infp)
            Else
                RetornoItemProduto.STPis_infp = ItemProduto.STPis_infp
            End If
            If String.IsNullOrEmpty(ItemProduto.STCofins_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.STCofins_infp)
            Else
                RetornoItemProduto.STCofins_infp = ItemProduto.STCofins_infp
            End If
            ' NumSTIcms_infp and NumSTIpi_infp are the coded ICMS and IPI situations. They are
            ' separate from the text fields St_infp and StIPI_infp, and nothing here keeps each
            ' pair consistent.
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.NumSTIcms_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.NumSTIcms_infp)
            Else
                RetornoItemProduto.NumSTIcms_infp = ItemProduto.NumSTIcms_infp
            End If
            If String.IsNullOrEmpty(ItemProduto.CodNatOper_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.CodNatOper_infp)
            Else
                RetornoItemProduto.CodNatOper_infp = ItemProduto.CodNatOper_infp
            End If
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.NumSTIpi_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.NumSTIpi_infp)
            Else
                RetornoItemProduto.NumSTIpi_infp = ItemProduto.NumSTIpi_infp
            End If
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.NumApi_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.NumApi_infp)
            Else
                RetornoItemProduto.NumApi_infp = ItemProduto.NumApi_infp
            End If
            ' CEST_infp is text and follows the empty-text rule. The next pair is NumCSOSN_infp, a
            ' coded field tested by null flag, and CSOSN_infp, its text form tested for emptiness.
            If String.IsNullOrEmpty(ItemProduto.CEST_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.CEST_infp)
            Else
                RetornoItemProduto.CEST_infp = ItemProduto.CEST_infp
            End If
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.NumCSOSN_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.NumCSOSN_infp)
            Else
                RetornoItemProduto.NumCSOSN_infp = ItemProduto.NumCSOSN_infp
            End If
            If String.IsNullOrEmpty(ItemProduto.CSOSN_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.CSOSN_infp)
            Else
                RetornoItemProduto.CSOSN_infp = ItemProduto.CSOSN_infp
            End If
            ' OrigemProduto_infp is coded and keeps its null state. A present zero origin is
            ' therefore stored as zero, not as null.
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.OrigemProduto_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.OrigemProduto_infp)
            Else
                RetornoItemProduto.OrigemProduto_infp = ItemProduto.OrigemProduto_infp
            End If

            ' Simples Nacional credit percentage and value, followed by the IPI split of freight,
            ' insurance and accessory expenses, are copied unconditionally, mirroring the ICMS
            ' split copied earlier.
            RetornoItemProduto.PorcCreditoSimplesNacional_infp = ItemProduto.PorcCreditoSimplesNacional_infp
            RetornoItemProduto.ValCreditoSimplesNacional_infp = ItemProduto.ValCreditoSimplesNacional_infp
            RetornoItemProduto.ValBaseIPIFrete_infp = ItemProduto.ValBaseIPIFrete_infp
            RetornoItemProduto.ValIPIFrete_infp = ItemProduto.ValIPIFrete_infp
            RetornoItemProduto.ValOutrasIPIFrete_infp = ItemProduto.ValOutrasIPIFrete_infp
            RetornoItemProduto.ValIsentaIPIFrete_infp = ItemProduto.ValIsentaIPIFrete_infp
            RetornoItemProduto.ValBaseIPISeguro_infp = ItemProduto.ValBaseIPISeguro_infp
            RetornoItemProduto.ValIPISeguro_infp = ItemProduto.ValIPISeguro_infp
            RetornoItemProduto.ValOutrasIPISeguro_infp = ItemProduto.ValOutrasIPISeguro_infp
            RetornoItemProduto.ValIsentaIPISeguro_infp = ItemProduto.ValIsentaIPISeguro_infp
            RetornoItemProduto.ValBaseIPIDespAcess_infp = ItemProduto.ValBaseIPIDespAcess_infp
            RetornoItemProduto.ValIPIDespAcess_infp = ItemProduto.ValIPIDespAcess_infp
            RetornoItemProduto.ValOutrasIPIDespAcess_infp = ItemProduto.ValOutrasIPIDespAcess_infp
            RetornoItemProduto.ValIsentaIPIDespAcess_infp = ItemProduto.ValIsentaIPIDespAcess_infp

            ' The plan account reference is three fields, each with its own test: NumMscPlc_infp
            ' and AnoPlc_infp by null flag, ContaPlc_infp by empty text. A partly filled reference
            ' in the DTO produces a partly null reference on the line.
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.NumMscPlc_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.NumMscPlc_infp)
            Else
                RetornoItemProduto.NumMscPlc_infp = ItemProduto.NumMscPlc_infp
            End If
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.AnoPlc_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.AnoPlc_infp)
            Else
                RetornoItemProduto.AnoPlc_infp = ItemProduto.AnoPlc_infp
            End If
            If String.IsNullOrEmpty(ItemProduto.ContaPlc_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.ContaPlc_infp)
            Else
                RetornoItemProduto.ContaPlc_infp = ItemProduto.ContaPlc_infp
            End If
            ' Interstate and destination-state ICMS rates, base and value, and the deferred ICMS
            ' rate and value, are all assigned without null handling.
            RetornoItemProduto.PorcICMSInter_infp = ItemProduto.PorcICMSInter_infp
            RetornoItemProduto.PorcICMSUFDest_infp = ItemProduto.PorcICMSUFDest_infp
            RetornoItemProduto.ValBaseICMSUFDest_infp = ItemProduto.ValBaseICMSUFDest_infp
            RetornoItemProduto.ValICMSUFDest_infp = ItemProduto.ValICMSUFDest_infp
            RetornoItemProduto.PorcICMSDiferido_infp = ItemProduto.PorcICMSDiferido_infp
            RetornoItemProduto.ValICMSDiferido_infp = ItemProduto.ValICMSDiferido_infp


            ' CBS classification comes in two sets, the regular fields and the Reg-suffixed ones.
            ' Each set has a text situation, a numeric situation, a text classification and a
            ' numeric classification, and all eight fields are tested separately.
            If String.IsNullOrEmpty(ItemProduto.STCBS_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.STCBS_infp)
            Else
                RetornoItemProduto.STCBS_infp = ItemProduto.STCBS_infp
            End If
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.NumSTCBS_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.NumSTCBS_infp)
            Else
                RetornoItemProduto.NumSTCBS_infp = ItemProduto.NumSTCBS_infp
            End If
            If String.IsNullOrEmpty(ItemProduto.ClassTribCBS_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.ClassTribCBS_infp)
            Else
                RetornoItemProduto.ClassTribCBS_infp = ItemProduto.ClassTribCBS_infp
            End If
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.NumCTCBS_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.NumCTCBS_infp)
            Else
                RetornoItemProduto.NumCTCBS_infp = ItemProduto.NumCTCBS_infp
            End If

            If String.IsNullOrEmpty(ItemProduto.STCBSReg_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.STCBSReg_infp)
            Else
                RetornoItemProduto.STCBSReg_infp = ItemProduto.STCBSReg_infp
            End If
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.NumSTCBSReg_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.NumSTCBSReg_infp)
            Else
                RetornoItemProduto.NumSTCBSReg_infp = ItemProduto.NumSTCBSReg_infp
            End If
            If String.IsNullOrEmpty(ItemProduto.ClassTribCBSReg_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.ClassTribCBSReg_infp)
            Else
                RetornoItemProduto.ClassTribCBSReg_infp = ItemProduto.ClassTribCBSReg_infp
            End If
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.NumCTCBSReg_infp) Then
                RetornoItemProduto.SetColumnNullBase(RetornoItemProduto.ColumnNames.NumCTCBSReg_infp)
            Else
                RetornoItemProduto.NumCTCBSReg_infp = ItemProduto.NumCTCBSReg_infp
            End If

            ' CBS and IBS reductions, nominal and effective rates, shared base and values,
            ' including the Reg variants, are copied as numbers. Effective rates are not derived
            ' from nominal rate and reduction here; for example, a 10 percent reduction on a
            ' nominal rate is not applied, and the DTO's effective rate is stored as is.
            RetornoItemProduto.PorcentReducaoCBS_infp = ItemProduto.PorcentReducaoCBS_infp
            RetornoItemProduto.PorcentReducaoIBS_infp = ItemProduto.PorcentReducaoIBS_infp
            RetornoItemProduto.PorcCBS_infp = ItemProduto.PorcCBS_infp
            RetornoItemProduto.PorcCBSEfetiva_infp = ItemProduto.PorcCBSEfetiva_infp
            RetornoItemProduto.ValBaseCBSIBS_infp = ItemProduto.ValBaseCBSIBS_infp
            RetornoItemProduto.ValCBS_infp = ItemProduto.ValCBS_infp
            RetornoItemProduto.PorcIBSUF_infp = ItemProduto.PorcIBSUF_infp
            RetornoItemProduto.PorcIBSUFEfetiva_infp = ItemProduto.PorcIBSUFEfetiva_infp
            RetornoItemProduto.ValIBSUF_infp = ItemProduto.ValIBSUF_infp
            RetornoItemProduto.PorcIBSMunicipio_infp = ItemProduto.PorcIBSMunicipio_infp
            RetornoItemProduto.PorcIBSMunicipioEfetiva_infp = ItemProduto.PorcIBSMunicipioEfetiva_infp
            RetornoItemProduto.ValIBSMunicipio_infp = ItemProduto.ValIBSMunicipio_infp
            RetornoItemProduto.PorcCBSReg_infp = ItemProduto.PorcCBSReg_infp
            RetornoItemProduto.ValCBSReg_infp = ItemProduto.ValCBSReg_infp
            RetornoItemProduto.PorcIBSUFReg_infp = ItemProduto.PorcIBSUFReg_infp
            RetornoItemProduto.ValIBSUFReg_infp = ItemProduto.ValIBSUFReg_infp
            RetornoItemProduto.PorcIBSMunicipioReg_infp = ItemProduto.PorcIBSMunicipioReg_infp
            RetornoItemProduto.ValIBSMunicipioReg_infp = ItemProduto.ValIBSMunicipioReg_infp

            ' The caller receives a fully populated, unsaved line whose keys come from the header
            ' and whose number is NumeroItem.
            Return RetornoItemProduto
        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace, so callers
            ' see overflow, null-reference or setter failures exactly as raised.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Builds one service line of the invoice from an extended service DTO, using the same key and
    ''' null-handling rules as the product translation. The service row has far fewer tax fields:
    ''' PIS, COFINS and ISS, plus the plan account reference.
    ''' </summary>
    Public Function TraduzirDTONotaFiscaltemServico(ItemServico As ItensNotaFiscalInfoExt, ByRef NotaFiscalSaida As NFSaida.NotaFiscalSaida, NumeroItem As Integer) As NFSaida.ItensNotaFiscalServico
        Try
            Dim RetornoItemServico As New NFSaida.ItensNotaFiscalServico
            RetornoItemServico.EmpresaNf_inf = NotaFiscalSaida.xw.Empresa_nf
            RetornoItemServico.NumNf_inf = NotaFiscalSaida.xw.Num_nf
            ' Same conversion as for products. An item number above 32767 raises an
            ' OverflowException, which is rethrown.
            RetornoItemServico.Num_inf = CShort(NumeroItem)
            If String.IsNullOrEmpty(ItemServico.Unid_inf) Then
                RetornoItemServico.SetColumnNullBase(RetornoItemServico.ColumnNames.Unid_inf)
            Else
                RetornoItemServico.Unid_inf = ItemServico.Unid_inf
            End If
            ' Quantity, and unit value below, go through the empty-text test rather than the
            ' null-flag test, so an empty value in the DTO becomes null on the line instead of
            ' being copied.
            If String.IsNullOrEmpty(ItemServico.Qtde_inf) Then
                RetornoItemServico.SetColumnNullBase(RetornoItemServico.ColumnNames.Qtde_inf)
            Else
                RetornoItemServico.Qtde_inf = ItemServico.Qtde_inf
            End If
            If String.IsNullOrEmpty(ItemServico.Desc_inf) Then
                RetornoItemServico.SetColumnNullBase(RetornoItemServico.ColumnNames.Desc_inf)
            Else
                RetornoItemServico.Desc_inf = ItemServico.Desc_inf
            End If
            If String.IsNullOrEmpty(ItemServico.NumServ_inf) Then
                RetornoItemServico.SetColumnNullBase(RetornoItemServico.ColumnNames.NumServ_inf)
            Else
                RetornoItemServico.NumServ_inf = ItemServico.NumServ_inf
            End If
            If String.IsNullOrEmpty(ItemServico.DescrServ_inf) Then
                RetornoItemServico.SetColumnNullBase(RetornoItemServico.ColumnNames.DescrServ_inf)
            Else
                RetornoItemServico.DescrServ_inf = ItemServico.DescrServ_inf
            End If

            ' The service total is assigned without any null test. It is not computed from
            ' quantity and unit value, so a total that disagrees with them is stored unchanged.
            RetornoItemServico.ValTotServ_inf = ItemServico.ValTotServ_inf


            ' CalcImposto_inf is copied unconditionally, so a null source column is not carried
            ' over as null.
            RetornoItemServico.CalcImposto_inf = ItemServico.CalcImposto_inf
            If String.IsNullOrEmpty(ItemServico.CFOP_inf) Then
                RetornoItemServico.SetColumnNullBase(RetornoItemServico.ColumnNames.CFOP_inf)
            Else
                RetornoItemServico.CFOP_inf = ItemServico.CFOP_inf
            End If
            If String.IsNullOrEmpty(ItemServico.ValUnit_inf) Then
                RetornoItemServico.SetColumnNullBase(RetornoItemServico.ColumnNames.ValUnit_inf)
            Else
                RetornoItemServico.ValUnit_inf = ItemServico.ValUnit_inf
            End If
            ' Unlike Tipo_infp on product lines, Tipo_inf gets no empty check. An empty type is
            ' copied as empty text rather than becoming null.
            RetornoItemServico.Tipo_inf = ItemServico.Tipo_inf
            ' The numeric PIS and COFINS situations keep their null flag, while the text forms
            ' STPis_inf and STCofins_inf below follow the empty-text rule. As on products, the
            ' four fields are tested independently.
            If ItemServico.IsColumnNullBase(ItemServico.ColumnNames.NumSTPis_inf) Then
                RetornoItemServico.SetColumnNullBase(RetornoItemServico.ColumnNames.NumSTPis_inf)
            Else
                RetornoItemServico.NumSTPis_inf = ItemServico.NumSTPis_inf
            End If
            If ItemServico.IsColumnNullBase(ItemServico.ColumnNames.NumSTCofins_inf) Then
                RetornoItemServico.SetColumnNullBase(RetornoItemServico.ColumnNames.NumSTCofins_inf)
            Else
                RetornoItemServico.NumSTCofins_inf = ItemServico.NumSTCofins_inf
            End If
            ' PIS and COFINS debit base, rate and value are copied without recomputation, so the
            ' DTO must already hold consistent figures.
            RetornoItemServico.ValBasePisDebito_inf = ItemServico.ValBasePisDebito_inf
            RetornoItemServico.PorcPisDebito_inf = ItemServico.PorcPisDebito_inf
            RetornoItemServico.ValPisDebito_inf = ItemServico.ValPisDebito_inf
            RetornoItemServico.ValBaseCofinsDebito_inf = ItemServico.ValBaseCofinsDebito_inf
            RetornoItemServico.PorcCofinsDebito_inf = ItemServico.PorcCofinsDebito_inf
            RetornoItemServico.ValCofinsDebito_inf = ItemServico.ValCofinsDebito_inf
            If String.IsNullOrEmpty(ItemServico.STPis_inf) Then
                RetornoItemServico.SetColumnNullBase(RetornoItemServico.ColumnNames.STPis_inf)
            Else
                RetornoItemServico.STPis_inf = ItemServico.STPis_inf
            End If
            If String.IsNullOrEmpty(ItemServico.STCofins_inf) Then
                RetornoItemServico.SetColumnNullBase(RetornoItemServico.ColumnNames.STCofins_inf)
            Else
                RetornoItemServico.STCofins_inf = ItemServico.STCofins_inf
            End If
            ' Discount and the ISS figures, both due and withheld, are assigned without null
            ' handling. Withheld ISS is not checked against ISS due.
            RetornoItemServico.ValDesconto_inf = ItemServico.ValDesconto_inf
            RetornoItemServico.ValBaseCalculoISS_inf = ItemServico.ValBaseCalculoISS_inf
            RetornoItemServico.PorcISS_inf = ItemServico.PorcISS_inf
            RetornoItemServico.ValISS_inf = ItemServico.ValISS_inf
            RetornoItemServico.PorcISSRetido_inf = ItemServico.PorcISSRetido_inf
            RetornoItemServico.ValISSRetido_inf = ItemServico.ValISSRetido_inf
            ' NumApi_inf is a reference copied only when the source flags it present, so an unset
            ' reference stays null.
            If ItemServico.IsColumnNullBase(ItemServico.ColumnNames.NumApi_inf) Then
                RetornoItemServico.SetColumnNullBase(RetornoItemServico.ColumnNames.NumApi_inf)
            Else
                RetornoItemServico.NumApi_inf = ItemServico.NumApi_inf
            End If

            ' The plan account reference uses the same three independent tests as product lines,
            ' so a partial reference in the DTO stays partial on the service line.
            If ItemServico.IsColumnNullBase(ItemServico.ColumnNames.NumMscPlc_inf) Then
                RetornoItemServico.SetColumnNullBase(RetornoItemServico.ColumnNames.NumMscPlc_inf)
            Else
                RetornoItemServico.NumMscPlc_inf = ItemServico.NumMscPlc_inf
            End If
            If ItemServico.IsColumnNullBase(ItemServico.ColumnNames.AnoPlc_inf) Then
                RetornoItemServico.SetColumnNullBase(RetornoItemServico.ColumnNames.AnoPlc_inf)
            Else
                RetornoItemServico.AnoPlc_inf = ItemServico.AnoPlc_inf
            End If
            If String.IsNullOrEmpty(ItemServico.ContaPlc_inf) Then
                RetornoItemServico.SetColumnNullBase(RetornoItemServico.ColumnNames.ContaPlc_inf)
            Else
                RetornoItemServico.ContaPlc_inf = ItemServico.ContaPlc_inf
            End If

            Return RetornoItemServico
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Builds the address record of the invoice from an extended address DTO. Only the company and
    ''' invoice number come from the header; no item number is involved. Text identifiers are nulled
    ''' when empty, coded references keep the source's null flag, and type, state and foreign-party
    ''' flag are always copied.
    ''' </summary>
    Public Function TraduzirDTONotaFiscalEndereco(ItemEndereco As NotaFiscalEnderecoInfoExt, ByRef NotaFiscalSaida As NFSaida.NotaFiscalSaida) As NFSaida.NotaFiscalEnd

        Try
            Dim RetornoEndereco As New NFSaida.NotaFiscalEnd
            RetornoEndereco.Empresa_NfEnd = NotaFiscalSaida.xw.Empresa_nf
            RetornoEndereco.NumNf_NfEnd = NotaFiscalSaida.xw.Num_nf
            ' Address type and the supplier state are assigned with no null test. Any value the
            ' DTO holds, including an empty one, is written as is.
            RetornoEndereco.Tipo_NfEnd = ItemEndereco.Tipo_NfEnd
            RetornoEndereco.UFFornecedor = ItemEndereco.UFFornecedor
            ' The neighborhood and street references are coded fields tested by null flag. An
            ' address without them keeps them null instead of receiving a zero id.
            If ItemEndereco.IsColumnNullBase(ItemEndereco.ColumnNames.NumBrrLogBrr_NfEnd) Then
                RetornoEndereco.SetColumnNullBase(RetornoEndereco.ColumnNames.NumBrrLogBrr_NfEnd)
            Else
                RetornoEndereco.NumBrrLogBrr_NfEnd = ItemEndereco.NumBrrLogBrr_NfEnd
            End If
            If ItemEndereco.IsColumnNullBase(ItemEndereco.ColumnNames.NumLogrLogBrr_NfEnd) Then
                RetornoEndereco.SetColumnNullBase(RetornoEndereco.ColumnNames.NumLogrLogBrr_NfEnd)
            Else
                RetornoEndereco.NumLogrLogBrr_NfEnd = ItemEndereco.NumLogrLogBrr_NfEnd
            End If
            ' Number and complement are free text. Empty or Nothing becomes null, and any other
            ' text, spaces included, is kept as is.
            If String.IsNullOrEmpty(ItemEndereco.NumEnd_NfEnd) Then
                RetornoEndereco.SetColumnNullBase(RetornoEndereco.ColumnNames.NumEnd_NfEnd)
            Else
                RetornoEndereco.NumEnd_NfEnd = ItemEndereco.NumEnd_NfEnd
            End If
            If String.IsNullOrEmpty(ItemEndereco.Compl_NfEnd) Then
                RetornoEndereco.SetColumnNullBase(RetornoEndereco.ColumnNames.Compl_NfEnd)
            Else
                RetornoEndereco.Compl_NfEnd = ItemEndereco.Compl_NfEnd
            End If
            ' CNPJ_NfEnd is copied as text without formatting or digit checks. Only emptiness
            ' decides between copying and nulling.
            If String.IsNullOrEmpty(ItemEndereco.CNPJ_NfEnd) Then
                RetornoEndereco.SetColumnNullBase(RetornoEndereco.ColumnNames.CNPJ_NfEnd)
            Else
                RetornoEndereco.CNPJ_NfEnd = ItemEndereco.CNPJ_NfEnd
            End If
            ' TipoPes_NfEnd is a coded field and keeps the source's null state. The state and
            ' municipal registrations that follow are text and use the empty-text rule.
            If ItemEndereco.IsColumnNullBase(ItemEndereco.ColumnNames.TipoPes_NfEnd) Then
                RetornoEndereco.SetColumnNullBase(RetornoEndereco.ColumnNames.TipoPes_NfEnd)
            Else
                RetornoEndereco.TipoPes_NfEnd = ItemEndereco.TipoPes_NfEnd
            End If
            If String.IsNullOrEmpty(ItemEndereco.InscrEst_NfEnd) Then
                RetornoEndereco.SetColumnNullBase(RetornoEndereco.ColumnNames.InscrEst_NfEnd)
            Else
                RetornoEndereco.InscrEst_NfEnd = ItemEndereco.InscrEst_NfEnd
            End If
            If String.IsNullOrEmpty(ItemEndereco.InscrMunic_NfEnd) Then
                RetornoEndereco.SetColumnNullBase(RetornoEndereco.ColumnNames.InscrMunic_NfEnd)
            Else
                RetornoEndereco.InscrMunic_NfEnd = ItemEndereco.InscrMunic_NfEnd
            End If
            ' Estrangeiro_NfEnd is always copied, so the foreign-party flag is never null on the
            ' target because of this method.
            RetornoEndereco.Estrangeiro_NfEnd = ItemEndereco.Estrangeiro_NfEnd


            ' The caller receives an unsaved address record keyed by the header's company and
            ' invoice number.
            Return RetornoEndereco
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
