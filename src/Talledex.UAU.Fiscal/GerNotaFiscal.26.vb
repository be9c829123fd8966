' Copies tax totals and transport data from data-transfer objects into the child records of an
' outgoing invoice, as part of the GerNotaFiscal class. Each of the three methods takes the
' invoice and one DTO. It first sets the child record's company and invoice-number keys from the
' Empresa_nf and Num_nf values on the invoice's xw member, then moves the DTO's fields across one
' by one. Nullable columns are carried over by testing the source first: when it is null, or an
' empty string for text columns, the method calls SetColumnNullBase on the target instead of
' assigning. The methods only write into child objects the invoice already exposes and create none
' of them, so xw's key values must be final before any of them runs, and no method depends on
' another's output.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Imports Talledex.UAU
Imports Talledex.UAU.Fiscal.ClassesDeNegocio
Imports Talledex.UAU.Fiscal.ClassesDeNegocio.NFEntrada.NotaFiscalEntrada.NotasFiscaisItens
Imports Talledex.UAU.Fiscal.ClassesDeNegocio.NFSaida
Imports Talledex.UAU.Fiscal.ClassesDeNegocio.NotaFiscalSaida
Imports Talledex.UAU.Fiscal.ClassesDeNegocio.NFSaida.NotaFiscalSaida
Imports Talledex.UAU.Comp.Fiscal.Negocio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.ConfiguracaoSistema
Imports Talledex.UAU.Repositorio.CFOP
Imports Talledex.UAU.Repositorio.NotaFiscalTotalProdutoInfo
Imports Talledex.UAU.Repositorio.NotasFiscaisItensInfo
Imports Talledex.UAU.Repositorio.NotasFiscaisIPIInfo
Imports Talledex.UAU.Repositorio.NotaFiscalTotalServicoInfo
Imports Talledex.UAU.Repositorio.NotasFiscaisDIIInfo
Imports Talledex.UAU.Repositorio.EmpresasInfo
Imports Talledex.UAU.Repositorio.CamposAdicionaisContaPagarReceberInfo
Imports Talledex.UAU.Repositorio.AtributoNCMPosicaoNotasFiscaisItensInfo
Imports Talledex.UAU.Repositorio.Impostos
Imports Talledex.UAU.TeldeLin.WUI.Telas.InjectorFiscal.model
Imports Talledex.UAU.TeldeLin.WUI

Partial Public Class GerNotaFiscal


    ''' <summary>
    ''' Fills the invoice's product totals, covering ICMS, substitution ICMS, IPI, PIS/COFINS debit
    ''' and CBS/IBS values plus the freight, insurance and accessory-expense flags. Unlike the other
    ''' two methods, no field here is null-checked: every value is assigned through its typed
    ''' property, so this code never turns a null column in the DTO into a null column on the
    ''' target.
    ''' </summary>
    Public Sub TraduzirDTONotaFiscalTotalProduto(ByRef NotaFiscalSaida As ClassesDeNegocio.NFSaida.NotaFiscalSaida, ByVal infoNotaFiscalTotalProduto As NotaFiscalTotalProdutoInfo)
        ' The Catch only rethrows, so any exception, such as the one raised by reading a member of
        ' a child object that is Nothing, leaves with its original stack trace. Fields assigned
        ' before the failing line stay changed on the invoice, since nothing is rolled back.
        Try
            ' The keys are taken from the invoice's xw, not from the DTO, which ties the totals
            ' record to the invoice it is attached to. A caller that changes xw's Empresa_nf or
            ' Num_nf afterwards must call this again for the keys to follow.
            NotaFiscalSaida.NotaFiscalTotalProdutos.Empresa_nftp = NotaFiscalSaida.xw.Empresa_nf
            NotaFiscalSaida.NotaFiscalTotalProdutos.NumNf_nftp = NotaFiscalSaida.xw.Num_nf
            NotaFiscalSaida.NotaFiscalTotalProdutos.ValTotProd_nftp = infoNotaFiscalTotalProduto.ValTotProd_nftp
            NotaFiscalSaida.NotaFiscalTotalProdutos.ValBaseIcms_nftp = infoNotaFiscalTotalProduto.ValBaseIcms_nftp
            NotaFiscalSaida.NotaFiscalTotalProdutos.ValIcms_nftp = infoNotaFiscalTotalProduto.ValIcms_nftp
            NotaFiscalSaida.NotaFiscalTotalProdutos.ValBaseIcmsSub_nftp = infoNotaFiscalTotalProduto.ValBaseIcmsSub_nftp
            NotaFiscalSaida.NotaFiscalTotalProdutos.ValIcmsSub_nftp = infoNotaFiscalTotalProduto.ValIcmsSub_nftp
            NotaFiscalSaida.NotaFiscalTotalProdutos.ValFrete_nftp = infoNotaFiscalTotalProduto.ValFrete_nftp
            NotaFiscalSaida.NotaFiscalTotalProdutos.ValSeguro_nftp = infoNotaFiscalTotalProduto.ValSeguro_nftp
            NotaFiscalSaida.NotaFiscalTotalProdutos.ValDespAcess_nftp = infoNotaFiscalTotalProduto.ValDespAcess_nftp
            NotaFiscalSaida.NotaFiscalTotalProdutos.ValIpi_nftp = infoNotaFiscalTotalProduto.ValIpi_nftp
            NotaFiscalSaida.NotaFiscalTotalProdutos.SomaTotNFIcmsSub_nftp = infoNotaFiscalTotalProduto.SomaTotNFIcmsSub_nftp
            ' The Incide* and SomaTotNf* pairs for freight, insurance and accessory expenses are
            ' copied as given. This method does not recompute ValIcms_nftp or any total from them,
            ' so the DTO must already hold values consistent with its own flags.
            NotaFiscalSaida.NotaFiscalTotalProdutos.IncideIcmsFrete_nftp = infoNotaFiscalTotalProduto.IncideIcmsFrete_nftp
            NotaFiscalSaida.NotaFiscalTotalProdutos.SomaTotNfFrete_nftp = infoNotaFiscalTotalProduto.SomaTotNfFrete_nftp
            NotaFiscalSaida.NotaFiscalTotalProdutos.IncideIcmsSeguro_nftp = infoNotaFiscalTotalProduto.IncideIcmsSeguro_nftp
            NotaFiscalSaida.NotaFiscalTotalProdutos.SomaTotNfSeguro_nftp = infoNotaFiscalTotalProduto.SomaTotNfSeguro_nftp
            NotaFiscalSaida.NotaFiscalTotalProdutos.IncideIcmsDespAcess_nftp = infoNotaFiscalTotalProduto.IncideIcmsDespAcess_nftp
            NotaFiscalSaida.NotaFiscalTotalProdutos.SomaTotNfDespAcess_nftp = infoNotaFiscalTotalProduto.SomaTotNfDespAcess_nftp
            NotaFiscalSaida.NotaFiscalTotalProdutos.ValDesconto_nftp = infoNotaFiscalTotalProduto.ValDesconto_nftp
            NotaFiscalSaida.NotaFiscalTotalProdutos.ValBaseIPI_nftp = infoNotaFiscalTotalProduto.ValBaseIPI_nftp

            ' PIS and COFINS debit bases and values are copied as a group of four. Base and value
            ' come from the DTO independently, with no check that the value follows from the base.
            NotaFiscalSaida.NotaFiscalTotalProdutos.ValBasePisDebito_nftp = infoNotaFiscalTotalProduto.ValBasePisDebito_nftp
            NotaFiscalSaida.NotaFiscalTotalProdutos.ValPisDebito_nftp = infoNotaFiscalTotalProduto.ValPisDebito_nftp
            NotaFiscalSaida.NotaFiscalTotalProdutos.ValBaseCofinsDebito_nftp = infoNotaFiscalTotalProduto.ValBaseCofinsDebito_nftp
            NotaFiscalSaida.NotaFiscalTotalProdutos.ValCofinsDebito_nftp = infoNotaFiscalTotalProduto.ValCofinsDebito_nftp

            ' The IPI incidence flags for freight, insurance, accessory expenses and discount sit
            ' alongside ValBaseIPI_nftp, but they are not applied to it here.
            NotaFiscalSaida.NotaFiscalTotalProdutos.IncideIPIFrete_nftp = infoNotaFiscalTotalProduto.IncideIPIFrete_nftp
            NotaFiscalSaida.NotaFiscalTotalProdutos.IncideIPISeguro_nftp = infoNotaFiscalTotalProduto.IncideIPISeguro_nftp
            NotaFiscalSaida.NotaFiscalTotalProdutos.IncideIPIDespAcess_nftp = infoNotaFiscalTotalProduto.IncideIPIDespAcess_nftp
            NotaFiscalSaida.NotaFiscalTotalProdutos.IncideIPIDesconto_nftp = infoNotaFiscalTotalProduto.IncideIPIDesconto_nftp
            ' Destination-state ICMS, deferred ICMS and ValCMSDesonerado_nftp are plain copies,
            ' with the last name used as it stands on both sides.
            NotaFiscalSaida.NotaFiscalTotalProdutos.ValICMSUFDest_nftp = infoNotaFiscalTotalProduto.ValICMSUFDest_nftp
            NotaFiscalSaida.NotaFiscalTotalProdutos.ValICMSDiferido_nftp = infoNotaFiscalTotalProduto.ValICMSDiferido_nftp
            NotaFiscalSaida.NotaFiscalTotalProdutos.ValCMSDesonerado_nftp = infoNotaFiscalTotalProduto.ValCMSDesonerado_nftp
            '49457 
            NotaFiscalSaida.NotaFiscalTotalProdutos.ValBaseCBSIBS_nftp = infoNotaFiscalTotalProduto.ValBaseCBSIBS_nftp
            ' The CBS/IBS block shares one base (ValBaseCBSIBS_nftp, copied just above) across
            ' three amounts: CBS, state IBS and municipal IBS. The service-totals method keeps its
            ' own copy of the same group, so a new CBS/IBS field needs a line in both places.
            NotaFiscalSaida.NotaFiscalTotalProdutos.ValCBS_nftp = infoNotaFiscalTotalProduto.ValCBS_nftp
            NotaFiscalSaida.NotaFiscalTotalProdutos.ValIBSUF_nftp = infoNotaFiscalTotalProduto.ValIBSUF_nftp
            NotaFiscalSaida.NotaFiscalTotalProdutos.ValIBSMunicipio_nftp = infoNotaFiscalTotalProduto.ValIBSMunicipio_nftp
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Fills the invoice's service totals. ISS, IRRF, PIS, COFINS, CSSL and INSS each get a base
    ''' percentage, base value, rate, base origin, amount and DeduzirNf flag, followed by the
    ''' CBS/IBS rates and values. Three null policies are mixed: most numeric fields are assigned
    ''' directly, ISSNota_nfts and the NumCimp* fields are nulled when the DTO column is null, and
    ''' the CodImposto* strings are nulled when null or empty.
    ''' </summary>
    Public Sub TraduzirDTONotaFiscalTotalServico(ByRef NotaFiscalSaida As ClassesDeNegocio.NFSaida.NotaFiscalSaida, ByVal infoNotaFiscalTotalServico As NotaFiscalTotalServicoInfo)
        Try
            ' As in the product-totals method, the keys come from xw, so both totals records of
            ' one invoice carry the same company and number.
            NotaFiscalSaida.NotaFiscalTotalServicos.Empresa_nfts = NotaFiscalSaida.xw.Empresa_nf
            NotaFiscalSaida.NotaFiscalTotalServicos.NumNf_nfts = NotaFiscalSaida.xw.Num_nf
            NotaFiscalSaida.NotaFiscalTotalServicos.ValTotServ_nfts = infoNotaFiscalTotalServico.ValTotServ_nfts
            ' For a nullable column, the DTO's IsColumnNull is checked first. A null source marks
            ' the target column null through SetColumnNullBase, using the target's own column
            ' name, and only a non-null source is read through the typed property. For example, a
            ' null ISSNota_nfts in the DTO leaves the target's column null, while a value of 5 is
            ' assigned as 5.
            If infoNotaFiscalTotalServico.IsColumnNull(infoNotaFiscalTotalServico.ColumnNames.ISSNota_nfts) Then
                NotaFiscalSaida.NotaFiscalTotalServicos.SetColumnNullBase(NotaFiscalSaida.NotaFiscalTotalServicos.ColumnNames.ISSNota_nfts)
            Else
                NotaFiscalSaida.NotaFiscalTotalServicos.ISSNota_nfts = infoNotaFiscalTotalServico.ISSNota_nfts
            End If
            ' Each tax group keeps the same order: base percentage, base value, rate, base origin,
            ' amount, then the DeduzirNf flag. Values are copied, never recalculated. For example,
            ' a base of 1000 with PorcISS_nfts of 5 stays paired with whatever ValISS_nfts the DTO
            ' holds, 50 or not.
            NotaFiscalSaida.NotaFiscalTotalServicos.PorcBaseCalculoISS_nfts = infoNotaFiscalTotalServico.PorcBaseCalculoISS_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.ValBaseCalculoISS_nfts = infoNotaFiscalTotalServico.ValBaseCalculoISS_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.PorcISS_nfts = infoNotaFiscalTotalServico.PorcISS_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.OrigemBaseCalcISS_nfts = infoNotaFiscalTotalServico.OrigemBaseCalcISS_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.ValISS_nfts = infoNotaFiscalTotalServico.ValISS_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.DeduzirNfISS_nfts = infoNotaFiscalTotalServico.DeduzirNfISS_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.PorcBaseCalculoIRRF_nfts = infoNotaFiscalTotalServico.PorcBaseCalculoIRRF_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.ValBaseCalculoIRRF_nfts = infoNotaFiscalTotalServico.ValBaseCalculoIRRF_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.PorcIRRF_nfts = infoNotaFiscalTotalServico.PorcIRRF_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.OrigemBaseCalcIRRF_nfts = infoNotaFiscalTotalServico.OrigemBaseCalcIRRF_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.ValIRRF_nfts = infoNotaFiscalTotalServico.ValIRRF_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.DeduzirNfIRRF_nfts = infoNotaFiscalTotalServico.DeduzirNfIRRF_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.PorcBaseCalculoPIS_nfts = infoNotaFiscalTotalServico.PorcBaseCalculoPIS_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.ValBaseCalculoPIS_nfts = infoNotaFiscalTotalServico.ValBaseCalculoPIS_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.PorcPIS_nfts = infoNotaFiscalTotalServico.PorcPIS_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.OrigemBaseCalcPIS_nfts = infoNotaFiscalTotalServico.OrigemBaseCalcPIS_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.ValPIS_nfts = infoNotaFiscalTotalServico.ValPIS_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.DeduzirNfPIS_nfts = infoNotaFiscalTotalServico.DeduzirNfPIS_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.PorcBaseCalculoCOFINS_nfts = infoNotaFiscalTotalServico.PorcBaseCalculoCOFINS_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.ValBaseCalculoCOFINS_nfts = infoNotaFiscalTotalServico.ValBaseCalculoCOFINS_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.PorcCOFINS_nfts = infoNotaFiscalTotalServico.PorcCOFINS_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.OrigemBaseCalcCOFINS_nfts = infoNotaFiscalTotalServico.OrigemBaseCalcCOFINS_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.ValCOFINS_nfts = infoNotaFiscalTotalServico.ValCOFINS_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.DeduzirNfCOFINS_nfts = infoNotaFiscalTotalServico.DeduzirNfCOFINS_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.PorcBaseCalculoCSSL_nfts = infoNotaFiscalTotalServico.PorcBaseCalculoCSSL_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.ValBaseCalculoCSSL_nfts = infoNotaFiscalTotalServico.ValBaseCalculoCSSL_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.PorcCSSL_nfts = infoNotaFiscalTotalServico.PorcCSSL_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.OrigemBaseCalcCSSL_nfts = infoNotaFiscalTotalServico.OrigemBaseCalcCSSL_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.ValCSSL_nfts = infoNotaFiscalTotalServico.ValCSSL_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.DeduzirNfCSSL_nfts = infoNotaFiscalTotalServico.DeduzirNfCSSL_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.PorcBaseCalculoINSS_nfts = infoNotaFiscalTotalServico.PorcBaseCalculoINSS_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.ValBaseCalculoINSS_nfts = infoNotaFiscalTotalServico.ValBaseCalculoINSS_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.PorcINSS_nfts = infoNotaFiscalTotalServico.PorcINSS_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.OrigemBaseCalcINSS_nfts = infoNotaFiscalTotalServico.OrigemBaseCalcINSS_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.ValINSS_nfts = infoNotaFiscalTotalServico.ValINSS_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.DeduzirNfINSS_nfts = infoNotaFiscalTotalServico.DeduzirNfINSS_nfts
            ' ValBenSociais_nfts, ValDesconto_nfts and the IncideDescTotServ_nfts flag are copied
            ' as is. This method does not apply the discount to ValTotServ_nfts.
            NotaFiscalSaida.NotaFiscalTotalServicos.ValBenSociais_nfts = infoNotaFiscalTotalServico.ValBenSociais_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.ValDesconto_nfts = infoNotaFiscalTotalServico.ValDesconto_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.IncideDescTotServ_nfts = infoNotaFiscalTotalServico.IncideDescTotServ_nfts

            ' Tax codes are strings, so null and empty are treated alike: both leave the target
            ' column null rather than storing an empty code. The column name passed to
            ' SetColumnNullBase comes from the DTO's ColumnNames, unlike the IsColumnNull
            ' branches, which use the target's. The two column-name sets must therefore name this
            ' column the same way.
            If String.IsNullOrEmpty(infoNotaFiscalTotalServico.CodImpostoIRRF_nfts) Then
                NotaFiscalSaida.NotaFiscalTotalServicos.SetColumnNullBase(infoNotaFiscalTotalServico.ColumnNames.CodImpostoIRRF_nfts)
            Else
                NotaFiscalSaida.NotaFiscalTotalServicos.CodImpostoIRRF_nfts = infoNotaFiscalTotalServico.CodImpostoIRRF_nfts
            End If
            If String.IsNullOrEmpty(infoNotaFiscalTotalServico.CodImpostoPIS_nfts) Then
                NotaFiscalSaida.NotaFiscalTotalServicos.SetColumnNullBase(infoNotaFiscalTotalServico.ColumnNames.CodImpostoPIS_nfts)
            Else
                NotaFiscalSaida.NotaFiscalTotalServicos.CodImpostoPIS_nfts = infoNotaFiscalTotalServico.CodImpostoPIS_nfts
            End If

            If String.IsNullOrEmpty(infoNotaFiscalTotalServico.CodImpostoCOFINS_nfts) Then
                NotaFiscalSaida.NotaFiscalTotalServicos.SetColumnNullBase(infoNotaFiscalTotalServico.ColumnNames.CodImpostoCOFINS_nfts)
            Else
                NotaFiscalSaida.NotaFiscalTotalServicos.CodImpostoCOFINS_nfts = infoNotaFiscalTotalServico.CodImpostoCOFINS_nfts
            End If

            If String.IsNullOrEmpty(infoNotaFiscalTotalServico.CodImpostoCSSL_nfts) Then
                NotaFiscalSaida.NotaFiscalTotalServicos.SetColumnNullBase(infoNotaFiscalTotalServico.ColumnNames.CodImpostoCSSL_nfts)
            Else
                NotaFiscalSaida.NotaFiscalTotalServicos.CodImpostoCSSL_nfts = infoNotaFiscalTotalServico.CodImpostoCSSL_nfts
            End If

            If String.IsNullOrEmpty(infoNotaFiscalTotalServico.CodImpostoINSS_nfts) Then
                NotaFiscalSaida.NotaFiscalTotalServicos.SetColumnNullBase(infoNotaFiscalTotalServico.ColumnNames.CodImpostoINSS_nfts)
            Else
                NotaFiscalSaida.NotaFiscalTotalServicos.CodImpostoINSS_nfts = infoNotaFiscalTotalServico.CodImpostoINSS_nfts
            End If

            If String.IsNullOrEmpty(infoNotaFiscalTotalServico.CodImpostoISS_nfts) Then
                NotaFiscalSaida.NotaFiscalTotalServicos.SetColumnNullBase(infoNotaFiscalTotalServico.ColumnNames.CodImpostoISS_nfts)
            Else
                NotaFiscalSaida.NotaFiscalTotalServicos.CodImpostoISS_nfts = infoNotaFiscalTotalServico.CodImpostoISS_nfts
            End If

            ' ValParcDeduzirIRRF_nfts is copied outside the IRRF group above. Its position does
            ' not matter, since no assignment in this method reads another.
            NotaFiscalSaida.NotaFiscalTotalServicos.ValParcDeduzirIRRF_nfts = infoNotaFiscalTotalServico.ValParcDeduzirIRRF_nfts

            ' These service-side PIS and COFINS debit values mirror the four debit fields of the
            ' product-totals method, with each record keeping its own copy.
            NotaFiscalSaida.NotaFiscalTotalServicos.ValBasePisDebito_nfts = infoNotaFiscalTotalServico.ValBasePisDebito_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.ValPisDebito_nfts = infoNotaFiscalTotalServico.ValPisDebito_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.ValBaseCofinsDebito_nfts = infoNotaFiscalTotalServico.ValBaseCofinsDebito_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.ValCofinsDebito_nfts = infoNotaFiscalTotalServico.ValCofinsDebito_nfts

            ' The retained-ISS rate and amount are separate from PorcISS_nfts and ValISS_nfts and
            ' are copied without being tied to them.
            NotaFiscalSaida.NotaFiscalTotalServicos.PorcISSRetido_nfts = infoNotaFiscalTotalServico.PorcISSRetido_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.ValISSRetido_nfts = infoNotaFiscalTotalServico.ValISSRetido_nfts

            ' The CBS and IBS reduction percentages, nominal rates and *Efetiva rates are copied
            ' side by side. The effective rate is not derived here from the nominal rate and the
            ' reduction, so the DTO must supply all three consistently.
            NotaFiscalSaida.NotaFiscalTotalServicos.PorcentReducaoCBS_nfts = infoNotaFiscalTotalServico.PorcentReducaoCBS_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.PorcentReducaoIBS_nfts = infoNotaFiscalTotalServico.PorcentReducaoIBS_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.PorcCBS_nfts = infoNotaFiscalTotalServico.PorcCBS_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.PorcCBSEfetiva_nfts = infoNotaFiscalTotalServico.PorcCBSEfetiva_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.PorcIBSUF_nfts = infoNotaFiscalTotalServico.PorcIBSUF_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.PorcIBSUFEfetiva_nfts = infoNotaFiscalTotalServico.PorcIBSUFEfetiva_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.PorcIBSMunicipio_nfts = infoNotaFiscalTotalServico.PorcIBSMunicipio_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.PorcIBSMunicipioEfetiva_nfts = infoNotaFiscalTotalServico.PorcIBSMunicipioEfetiva_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.ValBaseCBSIBS_nfts = infoNotaFiscalTotalServico.ValBaseCBSIBS_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.ValCBS_nfts = infoNotaFiscalTotalServico.ValCBS_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.ValIBSUF_nfts = infoNotaFiscalTotalServico.ValIBSUF_nfts
            NotaFiscalSaida.NotaFiscalTotalServicos.ValIBSMunicipio_nfts = infoNotaFiscalTotalServico.ValIBSMunicipio_nfts

            ' The NumCimp* fields use the IsColumnNull pattern with the target's ColumnNames, so a
            ' null in the DTO stays null on the invoice. These names spell CSLL, while the
            ' tax-group fields above use CSSL; both spellings are used as they stand.
            If infoNotaFiscalTotalServico.IsColumnNull(infoNotaFiscalTotalServico.ColumnNames.NumCimpISS_nfts) Then
                NotaFiscalSaida.NotaFiscalTotalServicos.SetColumnNullBase(NotaFiscalSaida.NotaFiscalTotalServicos.ColumnNames.NumCimpISS_nfts)
            Else
                NotaFiscalSaida.NotaFiscalTotalServicos.NumCimpISS_nfts = infoNotaFiscalTotalServico.NumCimpISS_nfts
            End If
            If infoNotaFiscalTotalServico.IsColumnNull(infoNotaFiscalTotalServico.ColumnNames.NumCimpIRRF_nfts) Then
                NotaFiscalSaida.NotaFiscalTotalServicos.SetColumnNullBase(NotaFiscalSaida.NotaFiscalTotalServicos.ColumnNames.NumCimpIRRF_nfts)
            Else
                NotaFiscalSaida.NotaFiscalTotalServicos.NumCimpIRRF_nfts = infoNotaFiscalTotalServico.NumCimpIRRF_nfts
            End If
            If infoNotaFiscalTotalServico.IsColumnNull(infoNotaFiscalTotalServico.ColumnNames.NumCimpPIS_nfts) Then
                NotaFiscalSaida.NotaFiscalTotalServicos.SetColumnNullBase(NotaFiscalSaida.NotaFiscalTotalServicos.ColumnNames.NumCimpPIS_nfts)
            Else
                NotaFiscalSaida.NotaFiscalTotalServicos.NumCimpPIS_nfts = infoNotaFiscalTotalServico.NumCimpPIS_nfts
            End If
            If infoNotaFiscalTotalServico.IsColumnNull(infoNotaFiscalTotalServico.ColumnNames.NumCimpCOFINS_nfts) Then
                NotaFiscalSaida.NotaFiscalTotalServicos.SetColumnNullBase(NotaFiscalSaida.NotaFiscalTotalServicos.ColumnNames.NumCimpCOFINS_nfts)
            Else
                NotaFiscalSaida.NotaFiscalTotalServicos.NumCimpCOFINS_nfts = infoNotaFiscalTotalServico.NumCimpCOFINS_nfts
            End If
            If infoNotaFiscalTotalServico.IsColumnNull(infoNotaFiscalTotalServico.ColumnNames.NumCimpCSLL_nfts) Then
                NotaFiscalSaida.NotaFiscalTotalServicos.SetColumnNullBase(NotaFiscalSaida.NotaFiscalTotalServicos.ColumnNames.NumCimpCSLL_nfts)
            Else
                NotaFiscalSaida.NotaFiscalTotalServicos.NumCimpCSLL_nfts = infoNotaFiscalTotalServico.NumCimpCSLL_nfts
            End If
            If infoNotaFiscalTotalServico.IsColumnNull(infoNotaFiscalTotalServico.ColumnNames.NumCimpINSS_nfts) Then
                NotaFiscalSaida.NotaFiscalTotalServicos.SetColumnNullBase(NotaFiscalSaida.NotaFiscalTotalServicos.ColumnNames.NumCimpINSS_nfts)
            Else
                NotaFiscalSaida.NotaFiscalTotalServicos.NumCimpINSS_nfts = infoNotaFiscalTotalServico.NumCimpINSS_nfts
            End If

        Catch ex As Exception
            ' This is the same bare rethrow as in the product-totals method, with no wrapping and
            ' no rollback of fields already set on the invoice.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fills the invoice's transport record: CodPes_nft, Frete_nft, plate and plate state,
    ''' Qtde_nft, Especie_nft, Marca_nft, Numero_nft, and gross and net weight. Every field except
    ''' the two keys is nullable here. Non-string columns use IsColumnNull checks and string columns
    ''' use String.IsNullOrEmpty checks.
    ''' </summary>
    Public Sub TraduzirDTONotaFiscalTransporte(ByRef NotaFiscalSaida As ClassesDeNegocio.NFSaida.NotaFiscalSaida, ByVal infoNotasFiscaisTransporte As NotasFiscaisTransporteInfo)
        Try
            ' Only the company key is set first. The invoice number is set last, after all
            ' optional fields, and nothing in between reads it.
            NotaFiscalSaida.NotaFiscalTransporte.EmpresaNf_nft = NotaFiscalSaida.xw.Empresa_nf
            ' Non-string columns go through IsColumnNull, so a zero in the DTO is assigned as zero
            ' and only a true null becomes null on the target.
            If infoNotasFiscaisTransporte.IsColumnNull(infoNotasFiscaisTransporte.ColumnNames.CodPes_nft) Then
                NotaFiscalSaida.NotaFiscalTransporte.SetColumnNullBase(NotaFiscalSaida.NotaFiscalTransporte.ColumnNames.CodPes_nft)
            Else
                NotaFiscalSaida.NotaFiscalTransporte.CodPes_nft = infoNotasFiscaisTransporte.CodPes_nft
            End If
            If infoNotasFiscaisTransporte.IsColumnNull(infoNotasFiscaisTransporte.ColumnNames.Frete_nft) Then
                NotaFiscalSaida.NotaFiscalTransporte.SetColumnNullBase(NotaFiscalSaida.NotaFiscalTransporte.ColumnNames.Frete_nft)
            Else
                NotaFiscalSaida.NotaFiscalTransporte.Frete_nft = infoNotasFiscaisTransporte.Frete_nft
            End If
            ' The plate and plate state are strings checked with String.IsNullOrEmpty, so an empty
            ' plate is stored as null. The nulling call again uses the DTO's column name, which
            ' must match the target's. For example, Placa_nft = "" nulls the target column, while
            ' Placa_nft = "X1" is assigned.
            If String.IsNullOrEmpty(infoNotasFiscaisTransporte.Placa_nft) Then
                NotaFiscalSaida.NotaFiscalTransporte.SetColumnNullBase(infoNotasFiscaisTransporte.ColumnNames.Placa_nft)
            Else
                NotaFiscalSaida.NotaFiscalTransporte.Placa_nft = infoNotasFiscaisTransporte.Placa_nft
            End If
            If String.IsNullOrEmpty(infoNotasFiscaisTransporte.UfPlaca_nft) Then
                NotaFiscalSaida.NotaFiscalTransporte.SetColumnNullBase(infoNotasFiscaisTransporte.ColumnNames.UfPlaca_nft)
            Else
                NotaFiscalSaida.NotaFiscalTransporte.UfPlaca_nft = infoNotasFiscaisTransporte.UfPlaca_nft
            End If
            If infoNotasFiscaisTransporte.IsColumnNull(infoNotasFiscaisTransporte.ColumnNames.Qtde_nft) Then
                NotaFiscalSaida.NotaFiscalTransporte.SetColumnNullBase(NotaFiscalSaida.NotaFiscalTransporte.ColumnNames.Qtde_nft)
            Else
                NotaFiscalSaida.NotaFiscalTransporte.Qtde_nft = infoNotasFiscaisTransporte.Qtde_nft
            End If
            ' Especie_nft and Marca_nft follow the same empty-to-null rule as the plate fields.
            If String.IsNullOrEmpty(infoNotasFiscaisTransporte.Especie_nft) Then
                NotaFiscalSaida.NotaFiscalTransporte.SetColumnNullBase(infoNotasFiscaisTransporte.ColumnNames.Especie_nft)
            Else
                NotaFiscalSaida.NotaFiscalTransporte.Especie_nft = infoNotasFiscaisTransporte.Especie_nft
            End If
            If String.IsNullOrEmpty(infoNotasFiscaisTransporte.Marca_nft) Then
                NotaFiscalSaida.NotaFiscalTransporte.SetColumnNullBase(infoNotasFiscaisTransporte.ColumnNames.Marca_nft)
            Else
                NotaFiscalSaida.NotaFiscalTransporte.Marca_nft = infoNotasFiscaisTransporte.Marca_nft
            End If
            If infoNotasFiscaisTransporte.IsColumnNull(infoNotasFiscaisTransporte.ColumnNames.Numero_nft) Then
                NotaFiscalSaida.NotaFiscalTransporte.SetColumnNullBase(NotaFiscalSaida.NotaFiscalTransporte.ColumnNames.Numero_nft)
            Else
                NotaFiscalSaida.NotaFiscalTransporte.Numero_nft = infoNotasFiscaisTransporte.Numero_nft
            End If
            ' Gross and net weights are handled independently: one can be null while the other
            ' holds a value, and no check ties net weight to gross.
            If infoNotasFiscaisTransporte.IsColumnNull(infoNotasFiscaisTransporte.ColumnNames.PesoBruto_nft) Then
                NotaFiscalSaida.NotaFiscalTransporte.SetColumnNullBase(NotaFiscalSaida.NotaFiscalTransporte.ColumnNames.PesoBruto_nft)
            Else
                NotaFiscalSaida.NotaFiscalTransporte.PesoBruto_nft = infoNotasFiscaisTransporte.PesoBruto_nft
            End If
            If infoNotasFiscaisTransporte.IsColumnNull(infoNotasFiscaisTransporte.ColumnNames.PesoLiquido_nft) Then
                NotaFiscalSaida.NotaFiscalTransporte.SetColumnNullBase(NotaFiscalSaida.NotaFiscalTransporte.ColumnNames.PesoLiquido_nft)
            Else
                NotaFiscalSaida.NotaFiscalTransporte.PesoLiquido_nft = infoNotasFiscaisTransporte.PesoLiquido_nft
            End If
            ' Num_nf is read from xw at this point, so it must already be set when the method is
            ' called, just like Empresa_nf above.
            NotaFiscalSaida.NotaFiscalTransporte.NumNf_nft = NotaFiscalSaida.xw.Num_nf
        Catch ex As Exception
            ' The rethrow keeps the original exception. With no rollback, an error partway through
            ' leaves the transport record with the company key and every field up to the failing
            ' line already set.
            Throw
        End Try
    End Sub

End Class
