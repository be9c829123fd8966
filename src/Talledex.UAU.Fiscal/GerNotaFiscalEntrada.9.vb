' Converts incoming entry-invoice DTOs into business entities: a product item, a service item, or
' the invoice's address record. Each method creates a new entity, copies the company and invoice
' number from the header in NotaFiscalEnt, then copies the DTO's fields one by one. Optional
' columns follow two rules. A text value that is Nothing or empty marks the entity column as null
' through SetColumnNullBase. A value whose DTO column is flagged null through IsColumnNullBase
' carries that null flag over. The methods share no state, but each one reads
' NotaFiscalEntrada.NotaFiscalEnt, so that header must be filled before any call.
Imports UAU.Dal.Interfaces
Imports Talledex.UAU.Fiscal.ClassesDeNegocio.NFEntrada
Imports UAU.Fiscal.Infraestrutura

Partial Public Class GerNotaFiscalEntrada

#Region "Métodos Públicos"

#Region "Métodos auxiliares para mudar de classes de DTO para Business"

    ''' <summary>
    ''' Builds one product line of the invoice. The key fields are company, invoice number and
    ''' NumeroItem. Nothing here checks NumeroItem against other items of the same invoice, so two
    ''' calls with the same number give two items with the same key. If ItemProduto,
    ''' NotaFiscalEntrada or its NotaFiscalEnt is Nothing, the first access to it throws. That
    ''' exception goes to the caller through the rethrow below.
    ''' </summary>
    Public Function TraduzirDTONotaFiscalEntItemProduto(ItemProduto As ItensNotaFiscalEntProdutoInfoExt, ByRef NotaFiscalEntrada As NotaFiscalEnt, NumeroItem As Integer) As ItensNotasFiscaisEntProduto
        Dim infep As New ItensNotasFiscaisEntProduto
        Try
            ' The invoice is only read here. Its company and number, taken from NotaFiscalEnt, become the
            ' first two key fields of the item, so every item built from the same invoice
            ' carries the same pair.
            infep.Empresa_infep = NotaFiscalEntrada.NotaFiscalEnt.Empresa_nfe
            infep.NumNfe_infep = NotaFiscalEntrada.NotaFiscalEnt.Num_nfe
            ' The item number is taken only from the caller. No counter or existing item is
            ' consulted to derive it.
            infep.Num_infep = NumeroItem
            ' String.IsNullOrEmpty treats Nothing and "" the same, so both end up as a null column
            ' rather than an empty string. A value of " " is neither, so it is copied as is. The
            ' same pattern repeats for every text column below.
            If String.IsNullOrEmpty(ItemProduto.NumProd_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.NumProd_infep)
            Else
                infep.NumProd_infep = ItemProduto.NumProd_infep
            End If
            If String.IsNullOrEmpty(ItemProduto.DescrProd_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.DescrProd_infep)
            Else
                infep.DescrProd_infep = ItemProduto.DescrProd_infep
            End If
            If String.IsNullOrEmpty(ItemProduto.Unid_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.Unid_infep)
            Else
                infep.Unid_infep = ItemProduto.Unid_infep
            End If

            ' These quantity, price and tax fields are copied with no null test, so the entity
            ' gets whatever the DTO property returns. Unlike the text columns, they are never
            ' marked null here.
            infep.Qtde_infep = ItemProduto.Qtde_infep
            infep.ValUnit_infep = ItemProduto.ValUnit_infep
            infep.PorcDescProd_infep = ItemProduto.PorcDescProd_infep
            infep.ValTotProd_infep = ItemProduto.ValTotProd_infep
            ' No tax is recalculated here. For example, ValIpi_infep is stored as sent even if it
            ' differs from ValBaseIPI_infep times PorcIPI_Infep. Nothing checks these values
            ' against each other.
            infep.PorcIPI_Infep = ItemProduto.PorcIPI_Infep
            infep.ValIpi_infep = ItemProduto.ValIpi_infep
            infep.IpiIncideICMS_infep = ItemProduto.IpiIncideICMS_infep
            infep.PorcICMS_Infep = ItemProduto.PorcICMS_Infep
            infep.PorcReduc_Infep = ItemProduto.PorcReduc_Infep
            infep.ValBaseIcms_Infep = ItemProduto.ValBaseIcms_Infep
            infep.ValIcmsProd_infep = ItemProduto.ValIcmsProd_infep
            ' The freight, insurance and accessory-expense IPI breakdowns come in four parts each:
            ' base, tax, other and exempt. They are taken from the DTO as given and are not summed
            ' into or checked against ValIpi_infep.
            infep.ValBaseIPIFrete_infep = ItemProduto.ValBaseIPIFrete_infep
            infep.ValIPIFrete_infep = ItemProduto.ValIPIFrete_infep
            infep.ValOutrasIPIFrete_infep = ItemProduto.ValOutrasIPIFrete_infep
            infep.ValIsentaIPIFrete_infep = ItemProduto.ValIsentaIPIFrete_infep
            infep.ValBaseIPISeguro_infep = ItemProduto.ValBaseIPISeguro_infep
            infep.ValIPISeguro_infep = ItemProduto.ValIPISeguro_infep
            infep.ValOutrasIPISeguro_infep = ItemProduto.ValOutrasIPISeguro_infep
            infep.ValIsentaIPISeguro_infep = ItemProduto.ValIsentaIPISeguro_infep
            infep.ValBaseIPIDespAcess_infep = ItemProduto.ValBaseIPIDespAcess_infep
            infep.ValIPIDespAcess_infep = ItemProduto.ValIPIDespAcess_infep
            infep.ValOutrasIPIDespAcess_infep = ItemProduto.ValOutrasIPIDespAcess_infep
            infep.ValIsentaIPIDespAcess_infep = ItemProduto.ValIsentaIPIDespAcess_infep
            ' St_infep and ClassFisc_infep are text columns, so an empty value becomes a null
            ' column, following the rule used for the product fields at the top.
            If String.IsNullOrEmpty(ItemProduto.St_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.St_infep)
            Else
                infep.St_infep = ItemProduto.St_infep
            End If
            If String.IsNullOrEmpty(ItemProduto.ClassFisc_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.ClassFisc_infep)
            Else
                infep.ClassFisc_infep = ItemProduto.ClassFisc_infep
            End If
            infep.ValOutras_infep = ItemProduto.ValOutras_infep
            infep.ValIsenta_infep = ItemProduto.ValIsenta_infep
            If String.IsNullOrEmpty(ItemProduto.NCM_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.NCM_infep)
            Else
                infep.NCM_infep = ItemProduto.NCM_infep
            End If
            If String.IsNullOrEmpty(ItemProduto.CFOP_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.CFOP_infep)
            Else
                infep.CFOP_infep = ItemProduto.CFOP_infep
            End If
            ' CreditaIPI_infep is copied without a null test.
            infep.CreditaIPI_infep = ItemProduto.CreditaIPI_infep
            infep.PorcReducIPI_infep = ItemProduto.PorcReducIPI_infep
            infep.ValBaseIPI_infep = ItemProduto.ValBaseIPI_infep
            infep.ValOutrasIPI_infep = ItemProduto.ValOutrasIPI_infep
            infep.ValIsentaIPI_infep = ItemProduto.ValIsentaIPI_infep
            ' Freight, insurance, accessory expenses and discount are taken per item as sent. They
            ' are not spread from invoice totals here.
            infep.ValFrete_infep = ItemProduto.ValFrete_infep
            infep.ValSeguro_infep = ItemProduto.ValSeguro_infep
            infep.ValDespAcess_infep = ItemProduto.ValDespAcess_infep
            infep.ValDesconto_infep = ItemProduto.ValDesconto_infep
            ' The ICMS breakdowns for freight, insurance and accessory expenses, and the
            ' substitution base, tax and rate, are copied straight from the DTO with no checks
            ' between them.
            infep.ValBaseICMSFrete_infep = ItemProduto.ValBaseICMSFrete_infep
            infep.ValICMSFrete_infep = ItemProduto.ValICMSFrete_infep
            infep.ValOutrasFrete_infep = ItemProduto.ValOutrasFrete_infep
            infep.ValIsentaFrete_infep = ItemProduto.ValIsentaFrete_infep
            infep.ValBaseICMSSeguro_infep = ItemProduto.ValBaseICMSSeguro_infep
            infep.ValICMSSeguro_infep = ItemProduto.ValICMSSeguro_infep
            infep.ValOutrasSeguro_infep = ItemProduto.ValOutrasSeguro_infep
            infep.ValIsentaSeguro_infep = ItemProduto.ValIsentaSeguro_infep
            infep.ValBaseICMSDespAcess_infep = ItemProduto.ValBaseICMSDespAcess_infep
            infep.ValICMSDespAcess_infep = ItemProduto.ValICMSDespAcess_infep
            infep.ValOutrasDespAcess_infep = ItemProduto.ValOutrasDespAcess_infep
            infep.ValIsentaDespAcess_infep = ItemProduto.ValIsentaDespAcess_infep
            infep.ValBaseICMSSub_infep = ItemProduto.ValBaseICMSSub_infep
            infep.ValICMSSub_infep = ItemProduto.ValICMSSub_infep
            infep.PorcICMSSub_infep = ItemProduto.PorcICMSSub_infep
            ' Tipo_infep is assigned without a null test.
            infep.Tipo_infep = ItemProduto.Tipo_infep
            ' For these columns, the test is the DTO's own null flag rather than the value. A
            ' column the DTO left null stays null in the entity instead of receiving the
            ' property's current value.
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.NumSTPis_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.NumSTPis_infep)
            Else
                infep.NumSTPis_infep = ItemProduto.NumSTPis_infep
            End If
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.NumSTCofins_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.NumSTCofins_infep)
            Else
                infep.NumSTCofins_infep = ItemProduto.NumSTCofins_infep
            End If
            ' PIS and COFINS credit base, rate and value are copied independently.
            ' ValPisCredito_infep is not derived from ValBasePisCredito_infep and
            ' PorcPisCredito_infep here.
            infep.ValBasePisCredito_infep = ItemProduto.ValBasePisCredito_infep
            infep.PorcPisCredito_infep = ItemProduto.PorcPisCredito_infep
            infep.ValPisCredito_infep = ItemProduto.ValPisCredito_infep
            infep.ValBaseCofinsCredito_infep = ItemProduto.ValBaseCofinsCredito_infep
            infep.PorcCofinsCredito_infep = ItemProduto.PorcCofinsCredito_infep
            infep.ValCofinsCredito_infep = ItemProduto.ValCofinsCredito_infep
            If String.IsNullOrEmpty(ItemProduto.NaturezaCredito_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.NaturezaCredito_infep)
            Else
                infep.NaturezaCredito_infep = ItemProduto.NaturezaCredito_infep
            End If
            ' STPis_infep is tested as text, while NumSTPis_infep above uses the null flag. Each
            ' is checked on its own, so one can be null while the other is set. The same holds for
            ' the COFINS pair.
            If String.IsNullOrEmpty(ItemProduto.STPis_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.STPis_infep)
            Else
                infep.STPis_infep = ItemProduto.STPis_infep
            End If
            If String.IsNullOrEmpty(ItemProduto.STCofins_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.STCofins_infep)
            Else
                infep.STCofins_infep = ItemProduto.STCofins_infep
            End If
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.NumSTIcms_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.NumSTIcms_infep)
            Else
                infep.NumSTIcms_infep = ItemProduto.NumSTIcms_infep
            End If
            ' CodigoEAN_infep has no format or length check. Only empty or Nothing is turned into
            ' null.
            If String.IsNullOrEmpty(ItemProduto.CodigoEAN_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.CodigoEAN_infep)
            Else
                infep.CodigoEAN_infep = ItemProduto.CodigoEAN_infep
            End If
            ' The two ICMS base-modality columns keep the DTO's null flag. The margin and
            ' reduction rates after them are copied unconditionally.
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.ModalidadeBaseICMS_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.ModalidadeBaseICMS_infep)
            Else
                infep.ModalidadeBaseICMS_infep = ItemProduto.ModalidadeBaseICMS_infep
            End If
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.ModalidadeBaseICMSSub_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.ModalidadeBaseICMSSub_infep)
            Else
                infep.ModalidadeBaseICMSSub_infep = ItemProduto.ModalidadeBaseICMSSub_infep
            End If
            infep.PorcMargemICMSSub_infep = ItemProduto.PorcMargemICMSSub_infep
            infep.PorcReducICMSSub_infep = ItemProduto.PorcReducICMSSub_infep
            ' StIPI_infep is text, so it is tested with String.IsNullOrEmpty. NumSTIpi_infep
            ' further down uses the null flag instead.
            If String.IsNullOrEmpty(ItemProduto.StIPI_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.StIPI_infep)
            Else
                infep.StIPI_infep = ItemProduto.StIPI_infep
            End If
            ' MotivoDesoneracaoICMS_infep is carried as null when the DTO flags it null.
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.MotivoDesoneracaoICMS_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.MotivoDesoneracaoICMS_infep)
            Else
                infep.MotivoDesoneracaoICMS_infep = ItemProduto.MotivoDesoneracaoICMS_infep
            End If
            ' CodNatOper_infep is text, so an empty value becomes a null column.
            If String.IsNullOrEmpty(ItemProduto.CodNatOper_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.CodNatOper_infep)
            Else
                infep.CodNatOper_infep = ItemProduto.CodNatOper_infep
            End If
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.NumSTIpi_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.NumSTIpi_infep)
            Else
                infep.NumSTIpi_infep = ItemProduto.NumSTIpi_infep
            End If
            ' NumApi_infep and OrigemProduto_infep keep the DTO's null flag, so a missing value is
            ' not replaced by a default.
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.NumApi_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.NumApi_infep)
            Else
                infep.NumApi_infep = ItemProduto.NumApi_infep
            End If
            If String.IsNullOrEmpty(ItemProduto.CEST_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.CEST_infep)
            Else
                infep.CEST_infep = ItemProduto.CEST_infep
            End If
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.OrigemProduto_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.OrigemProduto_infep)
            Else
                infep.OrigemProduto_infep = ItemProduto.OrigemProduto_infep
            End If
            ' NumCSOSN_infep uses the null flag, while CSOSN_infep is tested as text. They are
            ' independent, so either can be null alone.
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.NumCSOSN_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.NumCSOSN_infep)
            Else
                infep.NumCSOSN_infep = ItemProduto.NumCSOSN_infep
            End If
            If String.IsNullOrEmpty(ItemProduto.CSOSN_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.CSOSN_infep)
            Else
                infep.CSOSN_infep = ItemProduto.CSOSN_infep
            End If
            ' The two Simples Nacional credit fields are tested with String.IsNullOrEmpty like the
            ' text columns. An empty value is therefore stored as null rather than zero.
            If String.IsNullOrEmpty(ItemProduto.PorcCreditoSimplesNacional_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.PorcCreditoSimplesNacional_infep)
            Else
                infep.PorcCreditoSimplesNacional_infep = ItemProduto.PorcCreditoSimplesNacional_infep
            End If
            If String.IsNullOrEmpty(ItemProduto.ValCreditoSimplesNacional_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.ValCreditoSimplesNacional_infep)
            Else
                infep.ValCreditoSimplesNacional_infep = ItemProduto.ValCreditoSimplesNacional_infep
            End If

            ' NumMscPlc_infep, AnoPlc_infep and ContaPlc_infep are each tested on their own flag.
            ' The entity can end up with some of the three set and others null if the DTO has them
            ' that way.
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.NumMscPlc_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.NumMscPlc_infep)
            Else
                infep.NumMscPlc_infep = ItemProduto.NumMscPlc_infep
            End If
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.AnoPlc_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.AnoPlc_infep)
            Else
                infep.AnoPlc_infep = ItemProduto.AnoPlc_infep
            End If
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.ContaPlc_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.ContaPlc_infep)
            Else
                infep.ContaPlc_infep = ItemProduto.ContaPlc_infep
            End If

            ' The four CBS classification columns each keep the DTO's null flag independently.
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.STCBS_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.STCBS_infep)
            Else
                infep.STCBS_infep = ItemProduto.STCBS_infep
            End If
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.NumSTCBS_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.NumSTCBS_infep)
            Else
                infep.NumSTCBS_infep = ItemProduto.NumSTCBS_infep
            End If
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.ClassTribCBS_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.ClassTribCBS_infep)
            Else
                infep.ClassTribCBS_infep = ItemProduto.ClassTribCBS_infep
            End If
            If ItemProduto.IsColumnNullBase(ItemProduto.ColumnNames.NumCTCBS_infep) Then
                infep.SetColumnNullBase(infep.ColumnNames.NumCTCBS_infep)
            Else
                infep.NumCTCBS_infep = ItemProduto.NumCTCBS_infep
            End If
            ' CBS and IBS reduction rates, nominal and effective rates, base and values are copied
            ' as sent. For example, ValCBS_infep is not computed from ValBaseCBSIBS_infep and
            ' PorcCBSEfetiva_infep here.
            infep.PorcentReducaoCBS_infep = ItemProduto.PorcentReducaoCBS_infep
            infep.PorcentReducaoIBS_infep = ItemProduto.PorcentReducaoIBS_infep
            infep.PorcCBS_infep = ItemProduto.PorcCBS_infep
            infep.PorcCBSEfetiva_infep = ItemProduto.PorcCBSEfetiva_infep
            infep.ValBaseCBSIBS_infep = ItemProduto.ValBaseCBSIBS_infep
            infep.ValCBS_infep = ItemProduto.ValCBS_infep
            infep.PorcIBSUF_infep = ItemProduto.PorcIBSUF_infep
            infep.PorcIBSUFEfetiva_infep = ItemProduto.PorcIBSUFEfetiva_infep
            infep.ValIBSUF_infep = ItemProduto.ValIBSUF_infep
            infep.PorcIBSMunicipio_infep = ItemProduto.PorcIBSMunicipio_infep
            infep.PorcIBSMunicipioEfetiva_infep = ItemProduto.PorcIBSMunicipioEfetiva_infep
            infep.ValIBSMunicipio_infep = ItemProduto.ValIBSMunicipio_infep

            ' The entity is only returned. It is not added to NotaFiscalEntrada or saved in this
            ' method; that is left to the caller.
            Return infep

        Catch ex As Exception
            ' Throw without an operand rethrows the same exception with its stack trace, so
            ' failures reach the caller unchanged. The partly filled entity is discarded, and the
            ' empty Finally does nothing.
            Throw
        Finally
        End Try

    End Function

    ''' <summary>
    ''' Builds one service line of the invoice from a much smaller set of fields than the product
    ''' line. Its key is EmpresaNfe_infe, Num_infe and Item_Infe. As with products, the item number
    ''' comes from the caller and is not checked for repeats.
    ''' </summary>
    Public Function TraduzirDTONotaFiscalEntItemServico(ItemServico As ItensNotaFiscalEntInfoExt, ByRef NotaFiscalEntrada As NotaFiscalEnt, NumeroItem As Integer) As ItensNotasFiscaisEntServico
        Dim infe As New ItensNotasFiscaisEntServico
        Try

            ' The company and number come from the invoice header in NotaFiscalEnt. They are the same for
            ' every item of the invoice.
            infe.EmpresaNfe_infe = NotaFiscalEntrada.NotaFiscalEnt.Empresa_nfe
            infe.Num_infe = NotaFiscalEntrada.NotaFiscalEnt.Num_nfe
            ' Valor_Infe is taken from the DTO, not computed. With Qtde_infe 2, ValUnit_infe 10
            ' and Valor_Infe 25, the entity keeps 25.
            infe.Valor_Infe = ItemServico.Valor_Infe
            infe.Item_Infe = NumeroItem
            ' Service number, description and unit follow the text rule: Nothing or "" becomes a
            ' null column, and anything else is copied.
            If String.IsNullOrEmpty(ItemServico.NumServ_infe) Then
                infe.SetColumnNullBase(infe.ColumnNames.NumServ_infe)
            Else
                infe.NumServ_infe = ItemServico.NumServ_infe
            End If
            If String.IsNullOrEmpty(ItemServico.DescrServ_infe) Then
                infe.SetColumnNullBase(infe.ColumnNames.DescrServ_infe)
            Else
                infe.DescrServ_infe = ItemServico.DescrServ_infe
            End If
            If String.IsNullOrEmpty(ItemServico.Unid_infe) Then
                infe.SetColumnNullBase(infe.ColumnNames.Unid_infe)
            Else
                infe.Unid_infe = ItemServico.Unid_infe
            End If
            ' Quantity, unit value, the tax-calculation indicator, CFOP and Tipo_infe are the only
            ' other descriptive fields set. Among these, only CFOP_infe is null-tested.
            infe.Qtde_infe = ItemServico.Qtde_infe
            infe.ValUnit_infe = ItemServico.ValUnit_infe
            infe.CalcImposto_infe = ItemServico.CalcImposto_infe
            If String.IsNullOrEmpty(ItemServico.CFOP_infe) Then
                infe.SetColumnNullBase(infe.ColumnNames.CFOP_infe)
            Else
                infe.CFOP_infe = ItemServico.CFOP_infe
            End If
            infe.Tipo_infe = ItemServico.Tipo_infe
            ' The numeric PIS and COFINS situation columns use the DTO's null flag, while their
            ' text counterparts further down use String.IsNullOrEmpty. Each pair member is tested
            ' separately.
            If ItemServico.IsColumnNullBase(ItemServico.ColumnNames.NumSTPis_infe) Then
                infe.SetColumnNullBase(infe.ColumnNames.NumSTPis_infe)
            Else
                infe.NumSTPis_infe = ItemServico.NumSTPis_infe
            End If
            If ItemServico.IsColumnNullBase(ItemServico.ColumnNames.NumSTCofins_infe) Then
                infe.SetColumnNullBase(infe.ColumnNames.NumSTCofins_infe)
            Else
                infe.NumSTCofins_infe = ItemServico.NumSTCofins_infe
            End If
            ' PIS and COFINS credit bases, rates and values are assigned as sent, with no check
            ' that value equals base times rate.
            infe.ValBasePisCredito_infe = ItemServico.ValBasePisCredito_infe
            infe.PorcPisCredito_infe = ItemServico.PorcPisCredito_infe
            infe.ValPisCredito_infe = ItemServico.ValPisCredito_infe
            infe.ValBaseCofinsCredito_infe = ItemServico.ValBaseCofinsCredito_infe
            infe.PorcCofinsCredito_infe = ItemServico.PorcCofinsCredito_infe
            infe.ValCofinsCredito_infe = ItemServico.ValCofinsCredito_infe
            If String.IsNullOrEmpty(ItemServico.NaturezaCredito_infe) Then
                infe.SetColumnNullBase(infe.ColumnNames.NaturezaCredito_infe)
            Else
                infe.NaturezaCredito_infe = ItemServico.NaturezaCredito_infe
            End If
            If String.IsNullOrEmpty(ItemServico.STPis_infe) Then
                infe.SetColumnNullBase(infe.ColumnNames.STPis_infe)
            Else
                infe.STPis_infe = ItemServico.STPis_infe
            End If
            If String.IsNullOrEmpty(ItemServico.STCofins_infe) Then
                infe.SetColumnNullBase(infe.ColumnNames.STCofins_infe)
            Else
                infe.STCofins_infe = ItemServico.STCofins_infe
            End If
            ' NumApi_infe and the three plan columns keep the DTO's null flag one by one. A
            ' partial set in the DTO gives a partial set in the entity.
            If ItemServico.IsColumnNullBase(ItemServico.ColumnNames.NumApi_infe) Then
                infe.SetColumnNullBase(infe.ColumnNames.NumApi_infe)
            Else
                infe.NumApi_infe = ItemServico.NumApi_infe
            End If
            If ItemServico.IsColumnNullBase(ItemServico.ColumnNames.NumMscPlc_infe) Then
                infe.SetColumnNullBase(infe.ColumnNames.NumMscPlc_infe)
            Else
                infe.NumMscPlc_infe = ItemServico.NumMscPlc_infe
            End If
            If ItemServico.IsColumnNullBase(ItemServico.ColumnNames.AnoPlc_infe) Then
                infe.SetColumnNullBase(infe.ColumnNames.AnoPlc_infe)
            Else
                infe.AnoPlc_infe = ItemServico.AnoPlc_infe
            End If
            If ItemServico.IsColumnNullBase(ItemServico.ColumnNames.ContaPlc_infe) Then
                infe.SetColumnNullBase(infe.ColumnNames.ContaPlc_infe)
            Else
                infe.ContaPlc_infe = ItemServico.ContaPlc_infe
            End If

            ' Returned without being attached to the invoice or saved.
            Return infe
        Catch ex As Exception
            ' Rethrows unchanged, so the caller sees the original exception from any property
            ' access or SetColumnNullBase call.
            Throw
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Builds the address and party-identification record for the invoice. Unlike the item methods,
    ''' it takes no item number; the record is tied to the invoice only by company and invoice
    ''' number from the header.
    ''' </summary>
    Public Function TraduzirDTONotaFiscalEntEndereco(ItemEndereco As NotaFiscalEntEnderecoInfoExt, ByRef NotaFiscalEntrada As NotaFiscalEnt) As NotaFiscalEntEndereco
        Dim nfee As New NotaFiscalEntEndereco
        Try
            nfee.Empresa_nfee = NotaFiscalEntrada.NotaFiscalEnt.Empresa_nfe
            nfee.NumNfe_nfee = NotaFiscalEntrada.NotaFiscalEnt.Num_nfe
            ' UFFornecedor, CodIBGE and Tipo_nfee are assigned with no null test, so they are
            ' always set from the DTO's current values.
            nfee.UFFornecedor = ItemEndereco.UFFornecedor
            nfee.CodIBGE = ItemEndereco.CodIBGE
            nfee.Tipo_nfee = ItemEndereco.Tipo_nfee
            ' The neighbourhood and street references keep the DTO's null flag, so an address with
            ' no linked street record stays null in those columns.
            If ItemEndereco.IsColumnNullBase(ItemEndereco.ColumnNames.NumBrrLogBrr_nfee) Then
                nfee.SetColumnNullBase(nfee.ColumnNames.NumBrrLogBrr_nfee)
            Else
                nfee.NumBrrLogBrr_nfee = ItemEndereco.NumBrrLogBrr_nfee
            End If
            If ItemEndereco.IsColumnNullBase(ItemEndereco.ColumnNames.NumLogrLogBrr_nfee) Then
                nfee.SetColumnNullBase(nfee.ColumnNames.NumLogrLogBrr_nfee)
            Else
                nfee.NumLogrLogBrr_nfee = ItemEndereco.NumLogrLogBrr_nfee
            End If
            ' Street number and complement are text. Empty becomes null, so an address with no
            ' number is stored as null rather than "".
            If String.IsNullOrEmpty(ItemEndereco.NumEnd_nfee) Then
                nfee.SetColumnNullBase(nfee.ColumnNames.NumEnd_nfee)
            Else
                nfee.NumEnd_nfee = ItemEndereco.NumEnd_nfee
            End If
            If String.IsNullOrEmpty(ItemEndereco.Compl_nfee) Then
                nfee.SetColumnNullBase(nfee.ColumnNames.Compl_nfee)
            Else
                nfee.Compl_nfee = ItemEndereco.Compl_nfee
            End If
            ' CNPJ and the state and municipal registrations are copied as text, with no format or
            ' check-digit validation. Only Nothing or empty is turned into null.
            If String.IsNullOrEmpty(ItemEndereco.CNPJ_Nfee) Then
                nfee.SetColumnNullBase(nfee.ColumnNames.CNPJ_Nfee)
            Else
                nfee.CNPJ_Nfee = ItemEndereco.CNPJ_Nfee
            End If
            If String.IsNullOrEmpty(ItemEndereco.InscrEst_Nfee) Then
                nfee.SetColumnNullBase(nfee.ColumnNames.InscrEst_Nfee)
            Else
                nfee.InscrEst_Nfee = ItemEndereco.InscrEst_Nfee
            End If
            If String.IsNullOrEmpty(ItemEndereco.InscrMunic_Nfee) Then
                nfee.SetColumnNullBase(nfee.ColumnNames.InscrMunic_Nfee)
            Else
                nfee.InscrMunic_Nfee = ItemEndereco.InscrMunic_Nfee
            End If
            ' TipoPes_Nfee is carried as null when the DTO flags it null. It is not inferred from
            ' the CNPJ value above.
            If ItemEndereco.IsColumnNullBase(ItemEndereco.ColumnNames.TipoPes_Nfee) Then
                nfee.SetColumnNullBase(nfee.ColumnNames.TipoPes_Nfee)
            Else
                nfee.TipoPes_Nfee = ItemEndereco.TipoPes_Nfee
            End If
            ' Returned without being attached to NotaFiscalEntrada.
            Return nfee
        Catch ex As Exception
            ' Rethrows the original exception unchanged, as the two item methods do.
            Throw
        Finally
        End Try
    End Function

#End Region

#End Region

End Class
