' Copies, validates and deletes invoice product item records on an in-memory row set inherited
' from SqlClientEntity. AddNew works as an upsert in memory: it searches the loaded rows for the
' item's key, reuses a match or appends a new row, then copies every column from an
' ItensNotaFiscalProdutoInfo into it. Insert and Alter run ValidaDados and then hand the info
' object to the base class's Info-typed overloads. Both Delete overloads run ValidaDELETE first.
' The key-based Delete builds an info holding only the three key values and passes it to the
' object-based Delete. That overload deletes through the base class and then removes the matching
' row from the loaded view, saving the position and filter before the search and restoring them
' afterwards.
Partial Public MustInherit Class _ItensNotaFiscalProduto
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Métodos Públicos"
    Public Overloads Sub AddNew(ByVal objItensNotaFiscalProdutoInfo As ItensNotaFiscalProdutoInfo)
        ' The Try only rethrows, so any exception from validation, the search or a property
        ' assignment reaches the caller unchanged. Assignments already made before the failure are
        ' not undone, so a row added by AddNew may keep a partial set of values.
        Try
            ' Validation runs before the row set is touched. If ValidaDados throws, no row is
            ' searched, added or modified.
            ValidaDados(objItensNotaFiscalProdutoInfo)

            ' With no rows loaded there is nothing to match against, so the search is skipped and
            ' a new row is appended directly in the Else branch.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objItensNotaFiscalProdutoInfo)
                ' EOF after the key search means no loaded row matched. For example, if rows with
                ' keys (1, 1050, 3) and (1, 1050, 4) are loaded, passing key (1, 1050, 3) reaches
                ' the assignments below without AddNew, so the existing row is overwritten.
                ' Passing (1, 1050, 5) ends at EOF and a new row is appended.
                If Me.DefaultView.EOF Then
                    ' The new row becomes the one that receives every assignment below. No Insert
                    ' or Alter is called in this method.
                    Me.AddNew()
                End If
            Else
                Me.AddNew()
            End If

            ' The three key columns are written unconditionally, even when an existing row was
            ' found. The values equal those used in the search, so the row keeps its identity.
            ' These are the same three values the Delete overloads use to identify an item.
            Me.Empresa_infp = objItensNotaFiscalProdutoInfo.Empresa_infp
            Me.NumNf_infp = objItensNotaFiscalProdutoInfo.NumNf_infp
            Me.Num_infp = objItensNotaFiscalProdutoInfo.Num_infp
            ' Nullable columns follow this pattern throughout. IsColumnNull is checked on the info
            ' object and, when true, the matching column is nulled by name through ColumnNames
            ' instead of being read through the typed property. A null in the source therefore
            ' stays null in the row rather than becoming whatever the property getter would
            ' return.
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.NumProd_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.NumProd_infp)
            Else
                Me.NumProd_infp = objItensNotaFiscalProdutoInfo.NumProd_infp
            End If
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.DescrProd_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.DescrProd_infp)
            Else
                Me.DescrProd_infp = objItensNotaFiscalProdutoInfo.DescrProd_infp
            End If
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.Unid_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.Unid_infp)
            Else
                Me.Unid_infp = objItensNotaFiscalProdutoInfo.Unid_infp
            End If
            ' From here the columns are assigned without a null check, so the row gets whatever
            ' the info's property returns. Only the columns wrapped in IsColumnNull blocks carry a
            ' null across.
            Me.Qtde_infp = objItensNotaFiscalProdutoInfo.Qtde_infp
            Me.ValUnit_infp = objItensNotaFiscalProdutoInfo.ValUnit_infp
            Me.PorcDescProd_infp = objItensNotaFiscalProdutoInfo.PorcDescProd_infp
            Me.ValTotProd_infp = objItensNotaFiscalProdutoInfo.ValTotProd_infp
            Me.PorcIPI_Infp = objItensNotaFiscalProdutoInfo.PorcIPI_Infp
            Me.ValIpi_infp = objItensNotaFiscalProdutoInfo.ValIpi_infp
            Me.IpiIncideICMS_infp = objItensNotaFiscalProdutoInfo.IpiIncideICMS_infp
            Me.PorcICMS_Infp = objItensNotaFiscalProdutoInfo.PorcICMS_Infp
            Me.PorcReduc_Infp = objItensNotaFiscalProdutoInfo.PorcReduc_Infp
            Me.ValBaseIcms_Infp = objItensNotaFiscalProdutoInfo.ValBaseIcms_Infp
            Me.ValIcmsProd_infp = objItensNotaFiscalProdutoInfo.ValIcmsProd_infp
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.St_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.St_infp)
            Else
                Me.St_infp = objItensNotaFiscalProdutoInfo.St_infp
            End If
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.ClassFisc_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.ClassFisc_infp)
            Else
                Me.ClassFisc_infp = objItensNotaFiscalProdutoInfo.ClassFisc_infp
            End If
            ' These two columns are copied directly, in the same way as the block above them. The
            ' nullable group that follows uses the IsColumnNull pattern again.
            Me.ValOutras_infp = objItensNotaFiscalProdutoInfo.ValOutras_infp
            Me.ValIsenta_infp = objItensNotaFiscalProdutoInfo.ValIsenta_infp
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.NCM_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.NCM_infp)
            Else
                Me.NCM_infp = objItensNotaFiscalProdutoInfo.NCM_infp
            End If
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.ExTIPI_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.ExTIPI_infp)
            Else
                Me.ExTIPI_infp = objItensNotaFiscalProdutoInfo.ExTIPI_infp
            End If
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.CFOP_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.CFOP_infp)
            Else
                Me.CFOP_infp = objItensNotaFiscalProdutoInfo.CFOP_infp
            End If
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.IVA_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.IVA_infp)
            Else
                Me.IVA_infp = objItensNotaFiscalProdutoInfo.IVA_infp
            End If
            ' This long run of direct assignments has no null handling. Adding a new non-nullable
            ' column to this table means adding one more line of this form. A nullable column
            ' needs the If/Else pattern instead.
            Me.DebitaIPI_infp = objItensNotaFiscalProdutoInfo.DebitaIPI_infp
            Me.PorcReducIPI_infp = objItensNotaFiscalProdutoInfo.PorcReducIPI_infp
            Me.ValBaseIPI_infp = objItensNotaFiscalProdutoInfo.ValBaseIPI_infp
            Me.ValOutrasIPI_infp = objItensNotaFiscalProdutoInfo.ValOutrasIPI_infp
            Me.ValIsentaIPI_infp = objItensNotaFiscalProdutoInfo.ValIsentaIPI_infp
            Me.ValFrete_infp = objItensNotaFiscalProdutoInfo.ValFrete_infp
            Me.ValSeguro_infp = objItensNotaFiscalProdutoInfo.ValSeguro_infp
            Me.ValDespAcess_infp = objItensNotaFiscalProdutoInfo.ValDespAcess_infp
            Me.ValDesconto_infp = objItensNotaFiscalProdutoInfo.ValDesconto_infp
            Me.ValBaseICMSFrete_infp = objItensNotaFiscalProdutoInfo.ValBaseICMSFrete_infp
            Me.ValICMSFrete_infp = objItensNotaFiscalProdutoInfo.ValICMSFrete_infp
            Me.ValOutrasFrete_infp = objItensNotaFiscalProdutoInfo.ValOutrasFrete_infp
            Me.ValIsentaFrete_infp = objItensNotaFiscalProdutoInfo.ValIsentaFrete_infp
            Me.ValBaseICMSSeguro_infp = objItensNotaFiscalProdutoInfo.ValBaseICMSSeguro_infp
            Me.ValICMSSeguro_infp = objItensNotaFiscalProdutoInfo.ValICMSSeguro_infp
            Me.ValOutrasSeguro_infp = objItensNotaFiscalProdutoInfo.ValOutrasSeguro_infp
            Me.ValIsentaSeguro_infp = objItensNotaFiscalProdutoInfo.ValIsentaSeguro_infp
            Me.ValBaseICMSDespAcess_infp = objItensNotaFiscalProdutoInfo.ValBaseICMSDespAcess_infp
            Me.ValICMSDespAcess_infp = objItensNotaFiscalProdutoInfo.ValICMSDespAcess_infp
            Me.ValOutrasDespAcess_infp = objItensNotaFiscalProdutoInfo.ValOutrasDespAcess_infp
            Me.ValIsentaDespAcess_infp = objItensNotaFiscalProdutoInfo.ValIsentaDespAcess_infp
            Me.ValBaseICMSSub_infp = objItensNotaFiscalProdutoInfo.ValBaseICMSSub_infp
            Me.ValICMSSub_infp = objItensNotaFiscalProdutoInfo.ValICMSSub_infp
            Me.PorcICMSSub_infp = objItensNotaFiscalProdutoInfo.PorcICMSSub_infp
            ' Tipo_infp is copied as is. The nullable situation columns that follow are handled
            ' through IsColumnNull.
            Me.Tipo_infp = objItensNotaFiscalProdutoInfo.Tipo_infp
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.NumSTPis_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.NumSTPis_infp)
            Else
                Me.NumSTPis_infp = objItensNotaFiscalProdutoInfo.NumSTPis_infp
            End If
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.NumSTCofins_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.NumSTCofins_infp)
            Else
                Me.NumSTCofins_infp = objItensNotaFiscalProdutoInfo.NumSTCofins_infp
            End If
            ' The base, rate and amount columns in each of these groups are copied independently.
            ' Nothing here recomputes an amount from its base and rate, so the three values are
            ' stored exactly as the info object holds them.
            Me.ValBasePisDebito_infp = objItensNotaFiscalProdutoInfo.ValBasePisDebito_infp
            Me.PorcPisDebito_infp = objItensNotaFiscalProdutoInfo.PorcPisDebito_infp
            Me.ValPisDebito_infp = objItensNotaFiscalProdutoInfo.ValPisDebito_infp
            Me.ValBaseCofinsDebito_infp = objItensNotaFiscalProdutoInfo.ValBaseCofinsDebito_infp
            Me.PorcCofinsDebito_infp = objItensNotaFiscalProdutoInfo.PorcCofinsDebito_infp
            Me.ValCofinsDebito_infp = objItensNotaFiscalProdutoInfo.ValCofinsDebito_infp
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.CodigoEAN_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.CodigoEAN_infp)
            Else
                Me.CodigoEAN_infp = objItensNotaFiscalProdutoInfo.CodigoEAN_infp
            End If
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.ModalidadeBaseICMS_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.ModalidadeBaseICMS_infp)
            Else
                Me.ModalidadeBaseICMS_infp = objItensNotaFiscalProdutoInfo.ModalidadeBaseICMS_infp
            End If
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.ModalidadeBaseICMSSub_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.ModalidadeBaseICMSSub_infp)
            Else
                Me.ModalidadeBaseICMSSub_infp = objItensNotaFiscalProdutoInfo.ModalidadeBaseICMSSub_infp
            End If
            ' These two percentages sit between the nullable ICMS modality columns and the
            ' nullable StIPI column. They are copied without a null check.
            Me.PorcMargemICMSSub_infp = objItensNotaFiscalProdutoInfo.PorcMargemICMSSub_infp
            Me.PorcReducICMSSub_infp = objItensNotaFiscalProdutoInfo.PorcReducICMSSub_infp
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.StIPI_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.StIPI_infp)
            Else
                Me.StIPI_infp = objItensNotaFiscalProdutoInfo.StIPI_infp
            End If
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.MotivoDesoneracaoICMS_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.MotivoDesoneracaoICMS_infp)
            Else
                Me.MotivoDesoneracaoICMS_infp = objItensNotaFiscalProdutoInfo.MotivoDesoneracaoICMS_infp
            End If
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.STPis_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.STPis_infp)
            Else
                Me.STPis_infp = objItensNotaFiscalProdutoInfo.STPis_infp
            End If
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.STCofins_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.STCofins_infp)
            Else
                Me.STCofins_infp = objItensNotaFiscalProdutoInfo.STCofins_infp
            End If
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.NumSTIcms_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.NumSTIcms_infp)
            Else
                Me.NumSTIcms_infp = objItensNotaFiscalProdutoInfo.NumSTIcms_infp
            End If
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.CodNatOper_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.CodNatOper_infp)
            Else
                Me.CodNatOper_infp = objItensNotaFiscalProdutoInfo.CodNatOper_infp
            End If
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.NumSTIpi_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.NumSTIpi_infp)
            Else
                Me.NumSTIpi_infp = objItensNotaFiscalProdutoInfo.NumSTIpi_infp
            End If
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.NumApi_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.NumApi_infp)
            Else
                Me.NumApi_infp = objItensNotaFiscalProdutoInfo.NumApi_infp
            End If
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.CEST_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.CEST_infp)
            Else
                Me.CEST_infp = objItensNotaFiscalProdutoInfo.CEST_infp
            End If
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.NumCSOSN_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.NumCSOSN_infp)
            Else
                Me.NumCSOSN_infp = objItensNotaFiscalProdutoInfo.NumCSOSN_infp
            End If
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.CSOSN_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.CSOSN_infp)
            Else
                Me.CSOSN_infp = objItensNotaFiscalProdutoInfo.CSOSN_infp
            End If
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.OrigemProduto_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.OrigemProduto_infp)
            Else
                Me.OrigemProduto_infp = objItensNotaFiscalProdutoInfo.OrigemProduto_infp
            End If
            ' The values in these groups are written one for one from the info object, so the row
            ' ends up with the same values the caller prepared.
            Me.PorcCreditoSimplesNacional_infp = objItensNotaFiscalProdutoInfo.PorcCreditoSimplesNacional_infp
            Me.ValCreditoSimplesNacional_infp = objItensNotaFiscalProdutoInfo.ValCreditoSimplesNacional_infp
            Me.ValBaseIPIFrete_infp = objItensNotaFiscalProdutoInfo.ValBaseIPIFrete_infp
            Me.ValIPIFrete_infp = objItensNotaFiscalProdutoInfo.ValIPIFrete_infp
            Me.ValOutrasIPIFrete_infp = objItensNotaFiscalProdutoInfo.ValOutrasIPIFrete_infp
            Me.ValIsentaIPIFrete_infp = objItensNotaFiscalProdutoInfo.ValIsentaIPIFrete_infp
            Me.ValBaseIPISeguro_infp = objItensNotaFiscalProdutoInfo.ValBaseIPISeguro_infp
            Me.ValIPISeguro_infp = objItensNotaFiscalProdutoInfo.ValIPISeguro_infp
            Me.ValOutrasIPISeguro_infp = objItensNotaFiscalProdutoInfo.ValOutrasIPISeguro_infp
            Me.ValIsentaIPISeguro_infp = objItensNotaFiscalProdutoInfo.ValIsentaIPISeguro_infp
            Me.ValBaseIPIDespAcess_infp = objItensNotaFiscalProdutoInfo.ValBaseIPIDespAcess_infp
            Me.ValIPIDespAcess_infp = objItensNotaFiscalProdutoInfo.ValIPIDespAcess_infp
            Me.ValOutrasIPIDespAcess_infp = objItensNotaFiscalProdutoInfo.ValOutrasIPIDespAcess_infp
            Me.ValIsentaIPIDespAcess_infp = objItensNotaFiscalProdutoInfo.ValIsentaIPIDespAcess_infp
            ' These three account columns are each nullable on their own. A null in one does not
            ' affect the others.
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.NumMscPlc_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.NumMscPlc_infp)
            Else
                Me.NumMscPlc_infp = objItensNotaFiscalProdutoInfo.NumMscPlc_infp
            End If
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.AnoPlc_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.AnoPlc_infp)
            Else
                Me.AnoPlc_infp = objItensNotaFiscalProdutoInfo.AnoPlc_infp
            End If
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.ContaPlc_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.ContaPlc_infp)
            Else
                Me.ContaPlc_infp = objItensNotaFiscalProdutoInfo.ContaPlc_infp
            End If
            ' These percentages and amounts are copied directly. Any relation between them has to
            ' be established by the caller before AddNew.
            Me.PorcICMSInter_infp = objItensNotaFiscalProdutoInfo.PorcICMSInter_infp
            Me.PorcICMSUFDest_infp = objItensNotaFiscalProdutoInfo.PorcICMSUFDest_infp
            Me.ValBaseICMSUFDest_infp = objItensNotaFiscalProdutoInfo.ValBaseICMSUFDest_infp
            Me.ValICMSUFDest_infp = objItensNotaFiscalProdutoInfo.ValICMSUFDest_infp
            Me.PorcICMSDiferido_infp = objItensNotaFiscalProdutoInfo.PorcICMSDiferido_infp
            Me.ValICMSDiferido_infp = objItensNotaFiscalProdutoInfo.ValICMSDiferido_infp
            ' CodigoTbfi_infp is nullable, while ValCMSDesonerado_infp on the following line is
            ' always copied directly.
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.CodigoTbfi_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.CodigoTbfi_infp)
            Else
                Me.CodigoTbfi_infp = objItensNotaFiscalProdutoInfo.CodigoTbfi_infp
            End If
            Me.ValCMSDesonerado_infp = objItensNotaFiscalProdutoInfo.ValCMSDesonerado_infp
            ' The CBS situation, classification and code columns each use the null pattern. The
            ' percentages and amounts that follow do not.
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.STCBS_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.STCBS_infp)
            Else
                Me.STCBS_infp = objItensNotaFiscalProdutoInfo.STCBS_infp
            End If
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.NumSTCBS_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.NumSTCBS_infp)
            Else
                Me.NumSTCBS_infp = objItensNotaFiscalProdutoInfo.NumSTCBS_infp
            End If
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.ClassTribCBS_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.ClassTribCBS_infp)
            Else
                Me.ClassTribCBS_infp = objItensNotaFiscalProdutoInfo.ClassTribCBS_infp
            End If
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.NumCTCBS_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.NumCTCBS_infp)
            Else
                Me.NumCTCBS_infp = objItensNotaFiscalProdutoInfo.NumCTCBS_infp
            End If
            ' Each rate and its effective counterpart are stored side by side, both exactly as
            ' supplied. No rate is derived from another here.
            Me.PorcCBS_infp = objItensNotaFiscalProdutoInfo.PorcCBS_infp
            Me.PorcCBSEfetiva_infp = objItensNotaFiscalProdutoInfo.PorcCBSEfetiva_infp
            Me.PorcIBSUF_infp = objItensNotaFiscalProdutoInfo.PorcIBSUF_infp
            Me.PorcIBSUFEfetiva_infp = objItensNotaFiscalProdutoInfo.PorcIBSUFEfetiva_infp
            Me.PorcIBSMunicipio_infp = objItensNotaFiscalProdutoInfo.PorcIBSMunicipio_infp
            Me.PorcIBSMunicipioEfetiva_infp = objItensNotaFiscalProdutoInfo.PorcIBSMunicipioEfetiva_infp
            Me.ValBaseCBSIBS_infp = objItensNotaFiscalProdutoInfo.ValBaseCBSIBS_infp
            Me.ValCBS_infp = objItensNotaFiscalProdutoInfo.ValCBS_infp
            Me.ValIBSUF_infp = objItensNotaFiscalProdutoInfo.ValIBSUF_infp
            Me.ValIBSMunicipio_infp = objItensNotaFiscalProdutoInfo.ValIBSMunicipio_infp
            Me.PorcentReducaoCBS_infp = objItensNotaFiscalProdutoInfo.PorcentReducaoCBS_infp
            Me.PorcentReducaoIBS_infp = objItensNotaFiscalProdutoInfo.PorcentReducaoIBS_infp
            ' This Reg group mirrors the CBS block above, with the same split between nullable
            ' code columns and directly copied percentages and amounts.
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.STCBSReg_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.STCBSReg_infp)
            Else
                Me.STCBSReg_infp = objItensNotaFiscalProdutoInfo.STCBSReg_infp
            End If
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.NumSTCBSReg_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.NumSTCBSReg_infp)
            Else
                Me.NumSTCBSReg_infp = objItensNotaFiscalProdutoInfo.NumSTCBSReg_infp
            End If
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.ClassTribCBSReg_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.ClassTribCBSReg_infp)
            Else
                Me.ClassTribCBSReg_infp = objItensNotaFiscalProdutoInfo.ClassTribCBSReg_infp
            End If
            If (objItensNotaFiscalProdutoInfo.IsColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.NumCTCBSReg_infp)) Then
                Me.SetColumnNull(objItensNotaFiscalProdutoInfo.ColumnNames.NumCTCBSReg_infp)
            Else
                Me.NumCTCBSReg_infp = objItensNotaFiscalProdutoInfo.NumCTCBSReg_infp
            End If
            ' These are the last columns written. After this line the row reached by the search or
            ' by AddNew holds a full copy of the info object.
            Me.PorcCBSReg_infp = objItensNotaFiscalProdutoInfo.PorcCBSReg_infp
            Me.PorcIBSUFReg_infp = objItensNotaFiscalProdutoInfo.PorcIBSUFReg_infp
            Me.PorcIBSMunicipioReg_infp = objItensNotaFiscalProdutoInfo.PorcIBSMunicipioReg_infp
            Me.ValCBSReg_infp = objItensNotaFiscalProdutoInfo.ValCBSReg_infp
            Me.ValIBSUFReg_infp = objItensNotaFiscalProdutoInfo.ValIBSUFReg_infp
            Me.ValIBSMunicipioReg_infp = objItensNotaFiscalProdutoInfo.ValIBSMunicipioReg_infp
        Catch ex As Exception
            ' A bare Throw rethrows the caught exception with its original stack trace, so callers
            ' see where the failure occurred.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the info object and then inserts it through the base class.
    ''' </summary>
    Public Sub Insert(ByVal objItensNotaFiscalProdutoInfo As ItensNotaFiscalProdutoInfo)
        Try
            ValidaDados(objItensNotaFiscalProdutoInfo)
            ' The cast to Talledex.UAU.DAL.Info selects the base class's Insert overload. Without
            ' it, overload resolution would pick this Insert again because its parameter type is
            ' more specific, and the method would call itself.
            Me.Insert(CType(objItensNotaFiscalProdutoInfo, Talledex.UAU.DAL.Info))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the info object and then updates it through the base class.
    ''' </summary>
    Public Sub Alter(ByVal objItensNotaFiscalProdutoInfo As ItensNotaFiscalProdutoInfo)
        Try
            ValidaDados(objItensNotaFiscalProdutoInfo)
            ' As in Insert, the cast routes the call to the base Alter overload instead of back
            ' into this method.
            Me.Alter(CType(objItensNotaFiscalProdutoInfo, Talledex.UAU.DAL.Info))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes one item identified by its three key values. The values are validated here, and
    ''' validated again by the object-based overload this method calls.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_infp As System.Int16, ByVal NumNf_infp As System.Int32, ByVal Num_infp As System.Int16)
        Try
            ValidaDELETE(Empresa_infp, NumNf_infp, Num_infp)
            ' The info object built here carries only the three key fields. The object-based
            ' Delete uses only those fields for validation and for the row search. For example,
            ' Delete(1, 1050, 3) produces an info with Empresa_infp 1, NumNf_infp 1050 and
            ' Num_infp 3.
            Dim obj As New ItensNotaFiscalProdutoInfo
            obj.Empresa_infp = Empresa_infp
            obj.Num_infp = Num_infp
            obj.NumNf_infp = NumNf_infp
            ' The argument is an ItensNotaFiscalProdutoInfo, so this resolves to the overload
            ' below, not to the base class's Info-typed Delete.
            Me.Delete(obj)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objItensNotaFiscalProdutoInfo As ItensNotaFiscalProdutoInfo)
        Dim objItensNotaFiscalProduto As New ItensNotaFiscalProduto
        Try
            ' Only the three key fields of the argument are validated. The rest of its columns
            ' play no part in this method.
            ValidaDELETE(objItensNotaFiscalProdutoInfo.Empresa_infp, objItensNotaFiscalProdutoInfo.NumNf_infp, objItensNotaFiscalProdutoInfo.Num_infp)

            ' The cast sends the deletion to the base class's Info-typed Delete. The remaining
            ' steps only keep the in-memory row set consistent with that deletion.
            Me.Delete(CType(objItensNotaFiscalProdutoInfo, Talledex.UAU.DAL.Info))
            ' With no rows loaded there is no cached copy of the item to remove, so the search and
            ' the position bookkeeping are skipped entirely.
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey below moves the current row of the view. Saving here and
                ' restoring after the removal brackets the search and deletion, so the saved
                ' position and filter are reapplied afterwards.
                ArmazenarPosicaoEFiltro()
                ' A fresh info holding only the key values is used for the search. For the key (1,
                ' 1050, 3), only those three fields are set on it.
                Dim objItensNotaFiscalProdutoInfo1 As New ItensNotaFiscalProdutoInfo
                objItensNotaFiscalProdutoInfo1.Empresa_infp = objItensNotaFiscalProdutoInfo.Empresa_infp
                objItensNotaFiscalProdutoInfo1.Num_infp = objItensNotaFiscalProdutoInfo.Num_infp
                objItensNotaFiscalProdutoInfo1.NumNf_infp = objItensNotaFiscalProdutoInfo.NumNf_infp
                Me.FindByPrimaryKey(objItensNotaFiscalProdutoInfo1)
                ' The row is removed only when the search found it. If the item was never loaded,
                ' the row set is left untouched apart from the save and restore.
                If Me.DefaultView.EOF = False Then
                    ' Both the deletion and AcceptChanges are limited to the current row by
                    ' adAffectCurrent. Only the row located by the search is removed and accepted,
                    ' and other pending changes in the row set are not affected.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a matching row was found, so every save made above is paired
                ' with a restore.
                RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            ' Rethrows with the original stack trace, in the same way as the other public methods
            ' in this region.
            Throw
        End Try
    End Sub
#End Region

End Class
