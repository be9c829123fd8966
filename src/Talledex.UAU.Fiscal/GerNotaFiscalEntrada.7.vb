' Copies a repository record of an incoming invoice's product totals into the totals object held
' by an invoice business object. The work is done in one pass. Key fields are taken from the
' invoice header, and monetary values and flags are copied straight across. Each CBS and IBS code
' and number pair is then either copied or explicitly marked null on the target. The caller must
' have created the invoice header and its totals object beforehand, because the method only writes
' to their members.
Partial Public Class GerNotaFiscalEntrada

#Region "TRADUZIR DTO NOTA FISCAL ENTRADA TOTAL PRODUTO"

    ''' <summary>
    ''' NotaFiscalEntrada is passed ByRef but never reassigned; only the members of its
    ''' NotaFiscalEntTotalProduto change. The argument, its NotaFiscalEnt and
    ''' NotaFiscalEntTotalProduto, and the source record must all be non-null, or the first access
    ''' throws a NullReferenceException that escapes through the rethrow.
    ''' </summary>
    Public Sub TraduzirDTONotaFiscalEntTotalProduto(ByRef NotaFiscalEntrada As Talledex.UAU.Fiscal.ClassesDeNegocio.NFEntrada.NotaFiscalEnt,
                                                    ByVal infoNotaFiscalEntTotalProduto As Talledex.UAU.Repositorio.NotaFiscalEntTotalProdutoInfo)
        ' There is no rollback, so an exception partway through leaves the target's fields before
        ' that point already overwritten and the later ones unchanged.
        Try
            ' The key comes from NotaFiscalEntrada.NotaFiscalEnt, not from the source record. The totals
            ' therefore always carry the same company and invoice number as the invoice object
            ' that holds them.
            NotaFiscalEntrada.NotaFiscalEntTotalProduto.Empresa_nfetp = NotaFiscalEntrada.NotaFiscalEnt.Empresa_nfe
            NotaFiscalEntrada.NotaFiscalEntTotalProduto.NumNfe_nfetp = NotaFiscalEntrada.NotaFiscalEnt.Num_nfe

            ' Amounts are assigned without any null test or conversion, unlike the code and number
            ' columns further down, so whatever the source holds replaces the target value.
            NotaFiscalEntrada.NotaFiscalEntTotalProduto.ValTotProd_nfetp = infoNotaFiscalEntTotalProduto.ValTotProd_nfetp
            NotaFiscalEntrada.NotaFiscalEntTotalProduto.ValBaseIcms_nfetp = infoNotaFiscalEntTotalProduto.ValBaseIcms_nfetp
            NotaFiscalEntrada.NotaFiscalEntTotalProduto.ValIcms_nfetp = infoNotaFiscalEntTotalProduto.ValIcms_nfetp

            NotaFiscalEntrada.NotaFiscalEntTotalProduto.ValBaseIcmsSub_nfetp = infoNotaFiscalEntTotalProduto.ValBaseIcmsSub_nfetp
            NotaFiscalEntrada.NotaFiscalEntTotalProduto.ValIcmsSub_nfetp = infoNotaFiscalEntTotalProduto.ValIcmsSub_nfetp

            NotaFiscalEntrada.NotaFiscalEntTotalProduto.ValFrete_nfetp = infoNotaFiscalEntTotalProduto.ValFrete_nfetp
            NotaFiscalEntrada.NotaFiscalEntTotalProduto.ValSeguro_nfetp = infoNotaFiscalEntTotalProduto.ValSeguro_nfetp

            NotaFiscalEntrada.NotaFiscalEntTotalProduto.ValIpi_nfetp = infoNotaFiscalEntTotalProduto.ValIpi_nfetp

            ' These are paired incidence and add-to-total settings for ICMS substitution, freight,
            ' insurance and accessory expenses; they are copied as stored and not interpreted or
            ' cross-checked here.
            NotaFiscalEntrada.NotaFiscalEntTotalProduto.SomaTotNFIcmsSub_nfetp = infoNotaFiscalEntTotalProduto.SomaTotNFIcmsSub_nfetp
            NotaFiscalEntrada.NotaFiscalEntTotalProduto.IncideIcmsFrete_nfetp = infoNotaFiscalEntTotalProduto.IncideIcmsFrete_nfetp
            NotaFiscalEntrada.NotaFiscalEntTotalProduto.SomaTotNfFrete_nfetp = infoNotaFiscalEntTotalProduto.SomaTotNfFrete_nfetp
            NotaFiscalEntrada.NotaFiscalEntTotalProduto.IncideIcmsSeguro_nfetp = infoNotaFiscalEntTotalProduto.IncideIcmsSeguro_nfetp
            NotaFiscalEntrada.NotaFiscalEntTotalProduto.SomaTotNfSeguro_nfetp = infoNotaFiscalEntTotalProduto.SomaTotNfSeguro_nfetp
            NotaFiscalEntrada.NotaFiscalEntTotalProduto.IncideIcmsDespAcess_nfetp = infoNotaFiscalEntTotalProduto.IncideIcmsDespAcess_nfetp
            NotaFiscalEntrada.NotaFiscalEntTotalProduto.SomaTotNfDespAcess_nfetp = infoNotaFiscalEntTotalProduto.SomaTotNfDespAcess_nfetp

            NotaFiscalEntrada.NotaFiscalEntTotalProduto.ValDesconto_nfetp = infoNotaFiscalEntTotalProduto.ValDesconto_nfetp
            NotaFiscalEntrada.NotaFiscalEntTotalProduto.ValDespAcess_nfetp = infoNotaFiscalEntTotalProduto.ValDespAcess_nfetp
            NotaFiscalEntrada.NotaFiscalEntTotalProduto.ValBaseIPI_nfetp = infoNotaFiscalEntTotalProduto.ValBaseIPI_nfetp

            NotaFiscalEntrada.NotaFiscalEntTotalProduto.ValBasePisCredito_nfetp = infoNotaFiscalEntTotalProduto.ValBasePisCredito_nfetp
            NotaFiscalEntrada.NotaFiscalEntTotalProduto.ValPisCredito_nfetp = infoNotaFiscalEntTotalProduto.ValPisCredito_nfetp
            NotaFiscalEntrada.NotaFiscalEntTotalProduto.ValBaseCofinsCredito_nfetp = infoNotaFiscalEntTotalProduto.ValBaseCofinsCredito_nfetp
            NotaFiscalEntrada.NotaFiscalEntTotalProduto.ValCofinsCredito_nfetp = infoNotaFiscalEntTotalProduto.ValCofinsCredito_nfetp

            ' The IPI incidence settings are copied independently of ValBaseIPI_nfetp, so nothing
            ' here keeps the base consistent with them.
            NotaFiscalEntrada.NotaFiscalEntTotalProduto.IncideIPIFrete_nfetp = infoNotaFiscalEntTotalProduto.IncideIPIFrete_nfetp
            NotaFiscalEntrada.NotaFiscalEntTotalProduto.IncideIPISeguro_nfetp = infoNotaFiscalEntTotalProduto.IncideIPISeguro_nfetp
            NotaFiscalEntrada.NotaFiscalEntTotalProduto.IncideIPIDespAcess_nfetp = infoNotaFiscalEntTotalProduto.IncideIPIDespAcess_nfetp
            NotaFiscalEntrada.NotaFiscalEntTotalProduto.IncideIPIDesconto_nfetp = infoNotaFiscalEntTotalProduto.IncideIPIDesconto_nfetp

            ' The CBS and IBS bases and values are copied unconditionally; only the code and
            ' number columns below get explicit null handling.
            NotaFiscalEntrada.NotaFiscalEntTotalProduto.ValBaseCBSIBS_nfetp = infoNotaFiscalEntTotalProduto.ValBaseCBSIBS_nfetp
            NotaFiscalEntrada.NotaFiscalEntTotalProduto.ValCBS_nfetp = infoNotaFiscalEntTotalProduto.ValCBS_nfetp
            NotaFiscalEntrada.NotaFiscalEntTotalProduto.ValIBSUF_nfetp = infoNotaFiscalEntTotalProduto.ValIBSUF_nfetp
            NotaFiscalEntrada.NotaFiscalEntTotalProduto.ValIBSMunicipio_nfetp = infoNotaFiscalEntTotalProduto.ValIBSMunicipio_nfetp
            ' Nothing and "" both count as absent. For example, a source code of "" leaves the
            ' target column null through SetColumnNullBase instead of storing an empty string,
            ' while any non-empty code is copied as is.
            If String.IsNullOrEmpty(infoNotaFiscalEntTotalProduto.CodImpostoCBS_nfetp) Then
                NotaFiscalEntrada.NotaFiscalEntTotalProduto.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTotalProduto.ColumnNames.CodImpostoCBS_nfetp)
            Else
                NotaFiscalEntrada.NotaFiscalEntTotalProduto.CodImpostoCBS_nfetp = infoNotaFiscalEntTotalProduto.CodImpostoCBS_nfetp
            End If
            ' A number cannot be tested with String.IsNullOrEmpty, so the source's own column-null
            ' flag is read through the cast to Talledex.UAU.DAL.Info. A null therefore stays null
            ' instead of becoming the property's default value. DirectCast throws
            ' InvalidCastException if the record does not derive from that type.
            If DirectCast(infoNotaFiscalEntTotalProduto, Talledex.UAU.DAL.Info).IsColumnNull(infoNotaFiscalEntTotalProduto.ColumnNames.NumCimpCBS_nfetp) Then
                NotaFiscalEntrada.NotaFiscalEntTotalProduto.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTotalProduto.ColumnNames.NumCimpCBS_nfetp)
            Else
                NotaFiscalEntrada.NotaFiscalEntTotalProduto.NumCimpCBS_nfetp = infoNotaFiscalEntTotalProduto.NumCimpCBS_nfetp
            End If

            ' The code and the number of each pair are checked separately, so the target can end
            ' up with a code and a null number, or the reverse, matching the source.
            If String.IsNullOrEmpty(infoNotaFiscalEntTotalProduto.CodImpostoIBSUF_nfetp) Then
                NotaFiscalEntrada.NotaFiscalEntTotalProduto.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTotalProduto.ColumnNames.CodImpostoIBSUF_nfetp)
            Else
                NotaFiscalEntrada.NotaFiscalEntTotalProduto.CodImpostoIBSUF_nfetp = infoNotaFiscalEntTotalProduto.CodImpostoIBSUF_nfetp
            End If
            If DirectCast(infoNotaFiscalEntTotalProduto, Talledex.UAU.DAL.Info).IsColumnNull(infoNotaFiscalEntTotalProduto.ColumnNames.NumCimpIBSUF_nfetp) Then
                NotaFiscalEntrada.NotaFiscalEntTotalProduto.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTotalProduto.ColumnNames.NumCimpIBSUF_nfetp)
            Else
                NotaFiscalEntrada.NotaFiscalEntTotalProduto.NumCimpIBSUF_nfetp = infoNotaFiscalEntTotalProduto.NumCimpIBSUF_nfetp
            End If

            ' The municipal IBS pair follows the same rules: empty code means null, and the
            ' number's null flag is carried over.
            If String.IsNullOrEmpty(infoNotaFiscalEntTotalProduto.CodImpostoIBSMun_nfetp) Then
                NotaFiscalEntrada.NotaFiscalEntTotalProduto.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTotalProduto.ColumnNames.CodImpostoIBSMun_nfetp)
            Else
                NotaFiscalEntrada.NotaFiscalEntTotalProduto.CodImpostoIBSMun_nfetp = infoNotaFiscalEntTotalProduto.CodImpostoIBSMun_nfetp
            End If
            If DirectCast(infoNotaFiscalEntTotalProduto, Talledex.UAU.DAL.Info).IsColumnNull(infoNotaFiscalEntTotalProduto.ColumnNames.NumCimpIBSMun_nfetp) Then
                NotaFiscalEntrada.NotaFiscalEntTotalProduto.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTotalProduto.ColumnNames.NumCimpIBSMun_nfetp)
            Else
                NotaFiscalEntrada.NotaFiscalEntTotalProduto.NumCimpIBSMun_nfetp = infoNotaFiscalEntTotalProduto.NumCimpIBSMun_nfetp
            End If

        Catch ex As Exception

            ' A bare Throw rethrows the original exception with its stack trace intact; ex is not
            ' used.
            Throw

        End Try
    End Sub

#End Region

End Class
