' Maps one entry-invoice product item, held in an ItensNotaFiscalEntProdutoInfo, onto the
' SqlClientEntity base so it can be added, inserted, altered and deleted. Each write path runs a
' validation routine first (ValidaDados for AddNew, Insert and Alter, ValidaDELETE for deletes)
' and only then calls the base class, so a failed check stops the operation before anything is
' changed. AddNew looks for the item's key in the loaded rows so it does not add a second row for
' the same key, then copies the info object onto the entity column by column. Deletes pass the
' three-part key Empresa_infep, NumNfe_infep, Num_infep to the base class and then remove the
' matching loaded row, saving and restoring the cursor and filter around that lookup. Each method
' catches exceptions only to rethrow them unchanged.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ItensNotaFiscalEntProduto
    Inherits SqlClientEntity

    ''' <summary>
    ''' Unlike Insert, this does not call MyBase.Insert. It first decides, by key lookup, whether a
    ''' new row is needed, and then copies every column from the info object onto the entity. The
    ''' copy runs whether or not a row was added. ValidaDados runs before the lookup, so invalid
    ''' data stops the method before any row is added or any column is set.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objItensNotaFiscalEntProdutoInfo As ItensNotaFiscalEntProdutoInfo)
        Try
            ' Validação dos dados antes da inclusão.
            ValidaDados(objItensNotaFiscalEntProdutoInfo)

            ' With no rows loaded there is nothing to search, so the key lookup is skipped and a
            ' row is always added. For example, RowCount 0 goes straight to MyBase.AddNew in the
            ' Else branch, while RowCount 5 searches for the key first.
            If RowCount <> 0 Then

                ' The search uses the key fields of the info object. Its outcome is read through
                ' DefaultView.EOF on the next check.
                FindByPrimaryKey(objItensNotaFiscalEntProdutoInfo)

                ' Se o Registro existe, não inclui.
                If DefaultView.EOF Then
                    ' EOF means the key was not found, so a new row is added. When the key is
                    ' found, for example key (1, 120, 3) is already loaded, no row is added, but
                    ' the column assignments below still run.
                    MyBase.AddNew()
                End If

            Else
                ' This is the empty case, where a row is added without any duplicate check.
                MyBase.AddNew()
            End If

            ' The three key columns are copied without a null check. They are the same values the
            ' search above matched on, so the info object is expected to carry them.
            Empresa_infep = objItensNotaFiscalEntProdutoInfo.Empresa_infep
            NumNfe_infep = objItensNotaFiscalEntProdutoInfo.NumNfe_infep
            Num_infep = objItensNotaFiscalEntProdutoInfo.Num_infep
            ' This is the pattern for nullable columns. If the info object marks the column null,
            ' the entity's column is explicitly set to null instead of reading the typed property,
            ' so a null source never goes through the setter. Columns copied without this test,
            ' such as Qtde_infep, take whatever the info property returns.
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.NumProd_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.NumProd_infep)
            Else
                NumProd_infep = objItensNotaFiscalEntProdutoInfo.NumProd_infep
            End If
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.DescrProd_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.DescrProd_infep)
            Else
                DescrProd_infep = objItensNotaFiscalEntProdutoInfo.DescrProd_infep
            End If
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.Unid_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.Unid_infep)
            Else
                Unid_infep = objItensNotaFiscalEntProdutoInfo.Unid_infep
            End If
            ' Quantity, unit price, discount, total and the IPI/ICMS rates and values are copied
            ' directly, with no null test. A column that must be able to stay null needs the
            ' IsColumnNull/SetColumnNull pair instead.
            Qtde_infep = objItensNotaFiscalEntProdutoInfo.Qtde_infep
            ValUnit_infep = objItensNotaFiscalEntProdutoInfo.ValUnit_infep
            PorcDescProd_infep = objItensNotaFiscalEntProdutoInfo.PorcDescProd_infep
            ValTotProd_infep = objItensNotaFiscalEntProdutoInfo.ValTotProd_infep
            PorcIPI_Infep = objItensNotaFiscalEntProdutoInfo.PorcIPI_Infep
            ValIpi_infep = objItensNotaFiscalEntProdutoInfo.ValIpi_infep
            IpiIncideICMS_infep = objItensNotaFiscalEntProdutoInfo.IpiIncideICMS_infep
            PorcICMS_Infep = objItensNotaFiscalEntProdutoInfo.PorcICMS_Infep
            PorcReduc_Infep = objItensNotaFiscalEntProdutoInfo.PorcReduc_Infep
            ValBaseIcms_Infep = objItensNotaFiscalEntProdutoInfo.ValBaseIcms_Infep
            ValIcmsProd_infep = objItensNotaFiscalEntProdutoInfo.ValIcmsProd_infep
            ' St_infep and ClassFisc_infep are nullable and keep the null-preserving pattern,
            ' while ValOutras_infep and ValIsenta_infep between them and NCM_infep are copied
            ' directly.
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.St_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.St_infep)
            Else
                St_infep = objItensNotaFiscalEntProdutoInfo.St_infep
            End If
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.ClassFisc_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.ClassFisc_infep)
            Else
                ClassFisc_infep = objItensNotaFiscalEntProdutoInfo.ClassFisc_infep
            End If
            ValOutras_infep = objItensNotaFiscalEntProdutoInfo.ValOutras_infep
            ValIsenta_infep = objItensNotaFiscalEntProdutoInfo.ValIsenta_infep
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.NCM_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.NCM_infep)
            Else
                NCM_infep = objItensNotaFiscalEntProdutoInfo.NCM_infep
            End If
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.CFOP_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.CFOP_infep)
            Else
                CFOP_infep = objItensNotaFiscalEntProdutoInfo.CFOP_infep
            End If
            ' The IPI credit flag and the IPI reduction, base, other and exempt amounts are copied
            ' one to one. Nothing in this method computes one from another.
            CreditaIPI_infep = objItensNotaFiscalEntProdutoInfo.CreditaIPI_infep
            PorcReducIPI_infep = objItensNotaFiscalEntProdutoInfo.PorcReducIPI_infep
            ValBaseIPI_infep = objItensNotaFiscalEntProdutoInfo.ValBaseIPI_infep
            ValOutrasIPI_infep = objItensNotaFiscalEntProdutoInfo.ValOutrasIPI_infep
            ValIsentaIPI_infep = objItensNotaFiscalEntProdutoInfo.ValIsentaIPI_infep
            ' Freight, insurance and accessory-expense amounts come as groups of ICMS base, ICMS
            ' value, other and exempt, four per expense. Nothing here checks that the parts of a
            ' group are consistent with each other.
            ValFrete_infep = objItensNotaFiscalEntProdutoInfo.ValFrete_infep
            ValSeguro_infep = objItensNotaFiscalEntProdutoInfo.ValSeguro_infep
            ValDespAcess_infep = objItensNotaFiscalEntProdutoInfo.ValDespAcess_infep
            ValDesconto_infep = objItensNotaFiscalEntProdutoInfo.ValDesconto_infep
            ValBaseICMSFrete_infep = objItensNotaFiscalEntProdutoInfo.ValBaseICMSFrete_infep
            ValICMSFrete_infep = objItensNotaFiscalEntProdutoInfo.ValICMSFrete_infep
            ValOutrasFrete_infep = objItensNotaFiscalEntProdutoInfo.ValOutrasFrete_infep
            ValIsentaFrete_infep = objItensNotaFiscalEntProdutoInfo.ValIsentaFrete_infep
            ValBaseICMSSeguro_infep = objItensNotaFiscalEntProdutoInfo.ValBaseICMSSeguro_infep
            ValICMSSeguro_infep = objItensNotaFiscalEntProdutoInfo.ValICMSSeguro_infep
            ValOutrasSeguro_infep = objItensNotaFiscalEntProdutoInfo.ValOutrasSeguro_infep
            ValIsentaSeguro_infep = objItensNotaFiscalEntProdutoInfo.ValIsentaSeguro_infep
            ValBaseICMSDespAcess_infep = objItensNotaFiscalEntProdutoInfo.ValBaseICMSDespAcess_infep
            ValICMSDespAcess_infep = objItensNotaFiscalEntProdutoInfo.ValICMSDespAcess_infep
            ValOutrasDespAcess_infep = objItensNotaFiscalEntProdutoInfo.ValOutrasDespAcess_infep
            ValIsentaDespAcess_infep = objItensNotaFiscalEntProdutoInfo.ValIsentaDespAcess_infep
            ' The substitution ICMS base, value and rate are plain copies and are not
            ' null-checked.
            ValBaseICMSSub_infep = objItensNotaFiscalEntProdutoInfo.ValBaseICMSSub_infep
            ValICMSSub_infep = objItensNotaFiscalEntProdutoInfo.ValICMSSub_infep
            PorcICMSSub_infep = objItensNotaFiscalEntProdutoInfo.PorcICMSSub_infep
            Tipo_infep = objItensNotaFiscalEntProdutoInfo.Tipo_infep
            ' The PIS and COFINS situation numbers may be null. The credit bases, rates and values
            ' copied after them are not null-checked.
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.NumSTPis_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.NumSTPis_infep)
            Else
                NumSTPis_infep = objItensNotaFiscalEntProdutoInfo.NumSTPis_infep
            End If
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.NumSTCofins_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.NumSTCofins_infep)
            Else
                NumSTCofins_infep = objItensNotaFiscalEntProdutoInfo.NumSTCofins_infep
            End If
            ValBasePisCredito_infep = objItensNotaFiscalEntProdutoInfo.ValBasePisCredito_infep
            PorcPisCredito_infep = objItensNotaFiscalEntProdutoInfo.PorcPisCredito_infep
            ValPisCredito_infep = objItensNotaFiscalEntProdutoInfo.ValPisCredito_infep
            ValBaseCofinsCredito_infep = objItensNotaFiscalEntProdutoInfo.ValBaseCofinsCredito_infep
            PorcCofinsCredito_infep = objItensNotaFiscalEntProdutoInfo.PorcCofinsCredito_infep
            ValCofinsCredito_infep = objItensNotaFiscalEntProdutoInfo.ValCofinsCredito_infep
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.NaturezaCredito_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.NaturezaCredito_infep)
            Else
                NaturezaCredito_infep = objItensNotaFiscalEntProdutoInfo.NaturezaCredito_infep
            End If
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.STPis_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.STPis_infep)
            Else
                STPis_infep = objItensNotaFiscalEntProdutoInfo.STPis_infep
            End If
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.STCofins_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.STCofins_infep)
            Else
                STCofins_infep = objItensNotaFiscalEntProdutoInfo.STCofins_infep
            End If
            ' Situation, EAN and base-modality columns from here on are each nullable on their
            ' own, so any of them can stay null while the others hold values.
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.NumSTIcms_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.NumSTIcms_infep)
            Else
                NumSTIcms_infep = objItensNotaFiscalEntProdutoInfo.NumSTIcms_infep
            End If
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.CodigoEAN_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.CodigoEAN_infep)
            Else
                CodigoEAN_infep = objItensNotaFiscalEntProdutoInfo.CodigoEAN_infep
            End If
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.ModalidadeBaseICMS_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.ModalidadeBaseICMS_infep)
            Else
                ModalidadeBaseICMS_infep = objItensNotaFiscalEntProdutoInfo.ModalidadeBaseICMS_infep
            End If
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.ModalidadeBaseICMSSub_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.ModalidadeBaseICMSSub_infep)
            Else
                ModalidadeBaseICMSSub_infep = objItensNotaFiscalEntProdutoInfo.ModalidadeBaseICMSSub_infep
            End If
            ' The substitution margin and reduction percentages sit between nullable columns but
            ' are copied directly.
            PorcMargemICMSSub_infep = objItensNotaFiscalEntProdutoInfo.PorcMargemICMSSub_infep
            PorcReducICMSSub_infep = objItensNotaFiscalEntProdutoInfo.PorcReducICMSSub_infep
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.StIPI_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.StIPI_infep)
            Else
                StIPI_infep = objItensNotaFiscalEntProdutoInfo.StIPI_infep
            End If
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.MotivoDesoneracaoICMS_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.MotivoDesoneracaoICMS_infep)
            Else
                MotivoDesoneracaoICMS_infep = objItensNotaFiscalEntProdutoInfo.MotivoDesoneracaoICMS_infep
            End If
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.CodNatOper_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.CodNatOper_infep)
            Else
                CodNatOper_infep = objItensNotaFiscalEntProdutoInfo.CodNatOper_infep
            End If
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.NumSTIpi_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.NumSTIpi_infep)
            Else
                NumSTIpi_infep = objItensNotaFiscalEntProdutoInfo.NumSTIpi_infep
            End If
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.NumApi_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.NumApi_infep)
            Else
                NumApi_infep = objItensNotaFiscalEntProdutoInfo.NumApi_infep
            End If
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.CEST_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.CEST_infep)
            Else
                CEST_infep = objItensNotaFiscalEntProdutoInfo.CEST_infep
            End If
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.NumCSOSN_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.NumCSOSN_infep)
            Else
                NumCSOSN_infep = objItensNotaFiscalEntProdutoInfo.NumCSOSN_infep
            End If
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.CSOSN_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.CSOSN_infep)
            Else
                CSOSN_infep = objItensNotaFiscalEntProdutoInfo.CSOSN_infep
            End If
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.OrigemProduto_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.OrigemProduto_infep)
            Else
                OrigemProduto_infep = objItensNotaFiscalEntProdutoInfo.OrigemProduto_infep
            End If
            ' The Simples Nacional credit rate and value are plain copies. The IPI amounts for
            ' freight, insurance and accessory expenses that follow mirror the ICMS groups above,
            ' with four values per expense.
            PorcCreditoSimplesNacional_infep = objItensNotaFiscalEntProdutoInfo.PorcCreditoSimplesNacional_infep
            ValCreditoSimplesNacional_infep = objItensNotaFiscalEntProdutoInfo.ValCreditoSimplesNacional_infep
            ValBaseIPIFrete_infep = objItensNotaFiscalEntProdutoInfo.ValBaseIPIFrete_infep
            ValIPIFrete_infep = objItensNotaFiscalEntProdutoInfo.ValIPIFrete_infep
            ValOutrasIPIFrete_infep = objItensNotaFiscalEntProdutoInfo.ValOutrasIPIFrete_infep
            ValIsentaIPIFrete_infep = objItensNotaFiscalEntProdutoInfo.ValIsentaIPIFrete_infep
            ValBaseIPISeguro_infep = objItensNotaFiscalEntProdutoInfo.ValBaseIPISeguro_infep
            ValIPISeguro_infep = objItensNotaFiscalEntProdutoInfo.ValIPISeguro_infep
            ValOutrasIPISeguro_infep = objItensNotaFiscalEntProdutoInfo.ValOutrasIPISeguro_infep
            ValIsentaIPISeguro_infep = objItensNotaFiscalEntProdutoInfo.ValIsentaIPISeguro_infep
            ValBaseIPIDespAcess_infep = objItensNotaFiscalEntProdutoInfo.ValBaseIPIDespAcess_infep
            ValIPIDespAcess_infep = objItensNotaFiscalEntProdutoInfo.ValIPIDespAcess_infep
            ValOutrasIPIDespAcess_infep = objItensNotaFiscalEntProdutoInfo.ValOutrasIPIDespAcess_infep
            ValIsentaIPIDespAcess_infep = objItensNotaFiscalEntProdutoInfo.ValIsentaIPIDespAcess_infep
            ' The account-plan reference columns are nullable and are set independently of one
            ' another.
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.NumMscPlc_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.NumMscPlc_infep)
            Else
                NumMscPlc_infep = objItensNotaFiscalEntProdutoInfo.NumMscPlc_infep
            End If
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.AnoPlc_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.AnoPlc_infep)
            Else
                AnoPlc_infep = objItensNotaFiscalEntProdutoInfo.AnoPlc_infep
            End If
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.ContaPlc_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.ContaPlc_infep)
            Else
                ContaPlc_infep = objItensNotaFiscalEntProdutoInfo.ContaPlc_infep
            End If
            ' The CBS situation and classification columns follow the same null-preserving pattern
            ' as the other code columns.
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.STCBS_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.STCBS_infep)
            Else
                STCBS_infep = objItensNotaFiscalEntProdutoInfo.STCBS_infep
            End If
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.NumSTCBS_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.NumSTCBS_infep)
            Else
                NumSTCBS_infep = objItensNotaFiscalEntProdutoInfo.NumSTCBS_infep
            End If
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.ClassTribCBS_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.ClassTribCBS_infep)
            Else
                ClassTribCBS_infep = objItensNotaFiscalEntProdutoInfo.ClassTribCBS_infep
            End If
            If objItensNotaFiscalEntProdutoInfo.IsColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.NumCTCBS_infep) Then
                SetColumnNull(objItensNotaFiscalEntProdutoInfo.ColumnNames.NumCTCBS_infep)
            Else
                NumCTCBS_infep = objItensNotaFiscalEntProdutoInfo.NumCTCBS_infep
            End If
            ' The nominal and effective CBS and IBS rates, the shared base, the tax values and the
            ' reduction percentages are copied as given. Nothing in this method derives one from
            ' another.
            PorcCBS_infep = objItensNotaFiscalEntProdutoInfo.PorcCBS_infep
            PorcCBSEfetiva_infep = objItensNotaFiscalEntProdutoInfo.PorcCBSEfetiva_infep
            PorcIBSUF_infep = objItensNotaFiscalEntProdutoInfo.PorcIBSUF_infep
            PorcIBSUFEfetiva_infep = objItensNotaFiscalEntProdutoInfo.PorcIBSUFEfetiva_infep
            PorcIBSMunicipio_infep = objItensNotaFiscalEntProdutoInfo.PorcIBSMunicipio_infep
            PorcIBSMunicipioEfetiva_infep = objItensNotaFiscalEntProdutoInfo.PorcIBSMunicipioEfetiva_infep
            ValBaseCBSIBS_infep = objItensNotaFiscalEntProdutoInfo.ValBaseCBSIBS_infep
            ValCBS_infep = objItensNotaFiscalEntProdutoInfo.ValCBS_infep
            ValIBSUF_infep = objItensNotaFiscalEntProdutoInfo.ValIBSUF_infep
            ValIBSMunicipio_infep = objItensNotaFiscalEntProdutoInfo.ValIBSMunicipio_infep
            PorcentReducaoCBS_infep = objItensNotaFiscalEntProdutoInfo.PorcentReducaoCBS_infep
            PorcentReducaoIBS_infep = objItensNotaFiscalEntProdutoInfo.PorcentReducaoIBS_infep
        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace. If a setter
            ' fails partway through, the columns assigned before it keep their new values.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the data, then passes the whole info object to MyBase.Insert. Unlike AddNew, it
    ''' does no key lookup in the loaded rows.
    ''' </summary>
    Public Sub Insert(ByVal objItensNotaFiscalEntProdutoInfo As ItensNotaFiscalEntProdutoInfo)
        Try
            ' Validação dos dados antes da inclusão.
            ValidaDados(objItensNotaFiscalEntProdutoInfo)

            ' Insere os dados no banco.
            MyBase.Insert(objItensNotaFiscalEntProdutoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same order as Insert. ValidaDados must pass before MyBase.Alter is called, so
    ''' data rejected by validation never reaches the base update.
    ''' </summary>
    Public Sub Alter(ByVal objItensNotaFiscalEntProdutoInfo As ItensNotaFiscalEntProdutoInfo)
        Try
            ' Validação dos dados antes da alteração.
            ValidaDados(objItensNotaFiscalEntProdutoInfo)

            ' Realiza a alteração no banco.
            MyBase.Alter(objItensNotaFiscalEntProdutoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' This overload takes the key values directly. It builds an info object holding only the three
    ''' key fields and delegates to the other Delete, so ValidaDELETE runs here and again there on
    ''' the same values. The other columns of that object are left at their defaults.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_infep As Short, ByVal NumNfe_infep As Integer, ByVal Num_infep As Integer)
        Try
            ValidaDELETE(Empresa_infep, NumNfe_infep, Num_infep)
            Dim objItensNotaFiscalEntProdutoInfo As New ItensNotaFiscalEntProdutoInfo()
            objItensNotaFiscalEntProdutoInfo.Empresa_infep = Empresa_infep
            objItensNotaFiscalEntProdutoInfo.NumNfe_infep = NumNfe_infep
            objItensNotaFiscalEntProdutoInfo.Num_infep = Num_infep
            ' Me.Delete resolves to the overload that takes the info object, which does both the
            ' base delete and the cleanup of the loaded rows.
            Me.Delete(objItensNotaFiscalEntProdutoInfo)
        Catch ex As Exception
            ' Rethrown unchanged, so the caller sees the exception raised by ValidaDELETE or by
            ' the delegated Delete.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes in two steps: first MyBase.Delete with the info object, then removal of the matching
    ''' row from the loaded rows, so the rows in memory no longer show the item.
    ''' </summary>
    Public Sub Delete(ByVal objItensNotaFiscalEntProdutoInfo As ItensNotaFiscalEntProdutoInfo)
        Dim objItensNotaFiscalEntProduto As New ItensNotaFiscalEntProduto
        Try
            ' The key is checked before MyBase.Delete, so a rejected key deletes nothing.
            ValidaDELETE(objItensNotaFiscalEntProdutoInfo.Empresa_infep, objItensNotaFiscalEntProdutoInfo.NumNfe_infep, objItensNotaFiscalEntProdutoInfo.Num_infep)

            MyBase.Delete(objItensNotaFiscalEntProdutoInfo)

            ' When no rows are loaded there is nothing to remove, so only the base delete has
            ' taken effect.
            If RowCount <> 0 Then

                ' Armazena a posição do cursor e o filtro da tabela.
                ArmazenarPosicaoEFiltro()

                ' A fresh info object holding only the key is used for the search instead of the
                ' caller's object.
                Dim ItensNotaFiscalEntProdutoInfoAux As New ItensNotaFiscalEntProdutoInfo()

                ItensNotaFiscalEntProdutoInfoAux.Empresa_infep = objItensNotaFiscalEntProdutoInfo.Empresa_infep
                ItensNotaFiscalEntProdutoInfoAux.NumNfe_infep = objItensNotaFiscalEntProdutoInfo.NumNfe_infep
                ItensNotaFiscalEntProdutoInfoAux.Num_infep = objItensNotaFiscalEntProdutoInfo.Num_infep
                ' The search moves the cursor and filter, which is why they are saved before it
                ' and restored with RestaurarPosicaoFiltro after the removal. The caller's view is
                ' left where it was.
                FindByPrimaryKey(ItensNotaFiscalEntProdutoInfoAux)

                ' EOF means the key is not among the loaded rows. In that case nothing is removed
                ' in memory, and the base delete is the only effect.
                If Not DefaultView.EOF Then
                    ' The found row is deleted through the view, and AcceptChanges follows so the
                    ' removal is applied to the loaded rows at once.
                    DefaultView.Delete()
                    AcceptChanges()
                End If

                ' Restaura o filtro e o cursor da tabela.
                RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            ' The exception is rethrown unchanged, keeping the original stack trace for the
            ' caller.
            Throw

        End Try

    End Sub

End Class
