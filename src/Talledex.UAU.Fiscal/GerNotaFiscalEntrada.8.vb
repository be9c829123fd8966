' Maps the repository records of an incoming invoice onto the sub-objects of a NotaFiscalEnt: the
' service-tax totals, the transport data and a status row. Each method first stamps the company
' and invoice number from the already-filled header NotaFiscalEnt onto its sub-object, so every
' row carries the header's key, and then copies the source fields one by one. Text fields that are
' null or empty, and other columns the source marks as null, are marked null on the target through
' SetColumnNullBase instead of being copied. The methods share no state besides the NotaFiscalEnt
' passed in. Each writes only its own sub-object and reads only the header, so the header must be
' filled first, but the three methods can run in any order relative to each other.
Option Explicit On

Imports UAU.Repositorio
Imports Talledex.UAU.Fiscal.ClassesDeNegocio.NFEntrada
Imports Talledex.UAU.Fiscal.Xml

Imports Talledex.UAU.Fiscal.ClassesDeNegocio
Imports Talledex.UAU.Fiscal.Impostos
Imports Talledex.UAU.Fiscal.Impostos.ISS.Aliquotas
Imports Talledex.UAU.DAL

Partial Public Class GerNotaFiscalEntrada

#Region "Traduzir Info's"

    ''' <summary>
    ''' Copies the service tax totals from the repository record into
    ''' NotaFiscalEntrada.NotaFiscalEntTotalServico. Only members of that object are written. The
    ''' parameter itself is never reassigned, so ByRef has no effect here. Header NotaFiscalEnt must already be
    ''' filled, because the key fields are read from it.
    ''' </summary>
    Public Sub TraduzirDTONotaFiscalEntTotalServico(ByRef NotaFiscalEntrada As NotaFiscalEnt, infoNotaFiscalEntTotalServico As NotaFiscalEntTotalServicoInfo)
        ' The Catch only rethrows with Throw, which keeps the original stack trace. Nothing is
        ' undone, so if an assignment fails partway through, every field set before it stays set
        ' on NotaFiscalEntTotalServico and the caller gets the original exception.
        Try

            ' The company and invoice number come from the header NotaFiscalEnt, not from the source record,
            ' so the totals row always matches the header's key. If NotaFiscalEnt is filled after this call,
            ' the row gets whatever key NotaFiscalEnt held at the time.
            NotaFiscalEntrada.NotaFiscalEntTotalServico.Empresa_nfets = NotaFiscalEntrada.NotaFiscalEnt.Empresa_nfe
            NotaFiscalEntrada.NotaFiscalEntTotalServico.NumNfe_nfets = NotaFiscalEntrada.NotaFiscalEnt.Num_nfe
            ' From here the ISS, IRRF, PIS, COFINS, CSSL and INSS groups are copied with no null
            ' check. For each tax the rate, base origin, value and deduct flag go straight across,
            ' so the target gets whatever the source property returns for that field.
            NotaFiscalEntrada.NotaFiscalEntTotalServico.ISSNota_nfets = infoNotaFiscalEntTotalServico.ISSNota_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.PorcISS_nfets = infoNotaFiscalEntTotalServico.PorcISS_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.ValTotServ_nfets = infoNotaFiscalEntTotalServico.ValTotServ_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.OrigemBaseCalcISS_nfets = infoNotaFiscalEntTotalServico.OrigemBaseCalcISS_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.ValISS_nfets = infoNotaFiscalEntTotalServico.ValISS_nfets
            ' No value in this method is adjusted by any of the Deduzir flags. Each flag is only
            ' copied, and ValISS_nfets keeps the source figure whatever the flag holds; the same
            ' holds for the IRRF, PIS, COFINS, CSSL and INSS pairs below.
            NotaFiscalEntrada.NotaFiscalEntTotalServico.DeduzirNfISS_nfets = infoNotaFiscalEntTotalServico.DeduzirNfISS_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.PorcIRRF_nfets = infoNotaFiscalEntTotalServico.PorcIRRF_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.OrigemBaseCalcIRRF_nfets = infoNotaFiscalEntTotalServico.OrigemBaseCalcIRRF_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.ValIRRF_nfets = infoNotaFiscalEntTotalServico.ValIRRF_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.DeduzirNfIRRF_nfets = infoNotaFiscalEntTotalServico.DeduzirNfIRRF_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.PorcPIS_nfets = infoNotaFiscalEntTotalServico.PorcPIS_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.OrigemBaseCalcPIS_nfets = infoNotaFiscalEntTotalServico.OrigemBaseCalcPIS_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.ValPIS_nfets = infoNotaFiscalEntTotalServico.ValPIS_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.DeduzirNfPIS_nfets = infoNotaFiscalEntTotalServico.DeduzirNfPIS_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.PorcCOFINS_nfets = infoNotaFiscalEntTotalServico.PorcCOFINS_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.OrigemBaseCalcCOFINS_nfets = infoNotaFiscalEntTotalServico.OrigemBaseCalcCOFINS_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.ValCOFINS_nfets = infoNotaFiscalEntTotalServico.ValCOFINS_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.DeduzirNfCOFINS_nfets = infoNotaFiscalEntTotalServico.DeduzirNfCOFINS_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.PorcCSSL_nfets = infoNotaFiscalEntTotalServico.PorcCSSL_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.OrigemBaseCalcCSSL_nfets = infoNotaFiscalEntTotalServico.OrigemBaseCalcCSSL_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.ValCSSL_nfets = infoNotaFiscalEntTotalServico.ValCSSL_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.DeduzirNfCSSL_nfets = infoNotaFiscalEntTotalServico.DeduzirNfCSSL_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.PorcINSS_nfets = infoNotaFiscalEntTotalServico.PorcINSS_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.OrigemBaseCalcINSS_nfets = infoNotaFiscalEntTotalServico.OrigemBaseCalcINSS_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.ValINSS_nfets = infoNotaFiscalEntTotalServico.ValINSS_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.DeduzirNfINSS_nfets = infoNotaFiscalEntTotalServico.DeduzirNfINSS_nfets

            ' The benefit value and the additional INSS group (base percentage, base value, rate,
            ' origin, value and deduct flag) are also copied unchecked. Only the type column just
            ' below gets a null test.
            NotaFiscalEntrada.NotaFiscalEntTotalServico.ValBenSociais_nfets = infoNotaFiscalEntTotalServico.ValBenSociais_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.PorcBaseCalculoINSSAdicional_nfets = infoNotaFiscalEntTotalServico.PorcBaseCalculoINSSAdicional_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.ValBaseCalculoINSSAdicional_nfets = infoNotaFiscalEntTotalServico.ValBaseCalculoINSSAdicional_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.PorcINSSAdicional_nfets = infoNotaFiscalEntTotalServico.PorcINSSAdicional_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.OrigemBaseCalcINSSAdicional_nfets = infoNotaFiscalEntTotalServico.OrigemBaseCalcINSSAdicional_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.ValINSSAdicional_nfets = infoNotaFiscalEntTotalServico.ValINSSAdicional_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.DeduzirNfINSSAdicional_nfets = infoNotaFiscalEntTotalServico.DeduzirNfINSSAdicional_nfets
            ' TipoINSSAdicional_nfets is tested with IsColumnNull on the source rather than by its
            ' value. A null column in the source therefore stays null in the target instead of
            ' being read through the typed property and written as a concrete value.
            If infoNotaFiscalEntTotalServico.IsColumnNull(infoNotaFiscalEntTotalServico.ColumnNames.TipoINSSAdicional_nfets) Then
                ' The null is marked with the target's own ColumnNames entry, so it lands on the
                ' NotaFiscalEntTotalServico record, not on the source record.
                NotaFiscalEntrada.NotaFiscalEntTotalServico.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTotalServico.ColumnNames.TipoINSSAdicional_nfets)
            Else
                NotaFiscalEntrada.NotaFiscalEntTotalServico.TipoINSSAdicional_nfets = infoNotaFiscalEntTotalServico.TipoINSSAdicional_nfets
            End If

            'IRRF
            If String.IsNullOrEmpty(infoNotaFiscalEntTotalServico.CodImpostoIRRF_nfets) Then
                ' The tax-code columns use String.IsNullOrEmpty, so both Nothing and an empty
                ' string end up marked null. A non-empty code, even one made only of spaces, takes
                ' the Else branch and is copied as given. The same rule repeats for PIS, COFINS,
                ' CSSL, INSS and ISS below.
                NotaFiscalEntrada.NotaFiscalEntTotalServico.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTotalServico.ColumnNames.CodImpostoIRRF_nfets)
            Else
                NotaFiscalEntrada.NotaFiscalEntTotalServico.CodImpostoIRRF_nfets = infoNotaFiscalEntTotalServico.CodImpostoIRRF_nfets
            End If

            'PIS
            If String.IsNullOrEmpty(infoNotaFiscalEntTotalServico.CodImpostoPIS_nfets) Then
                NotaFiscalEntrada.NotaFiscalEntTotalServico.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTotalServico.ColumnNames.CodImpostoPIS_nfets)
            Else
                NotaFiscalEntrada.NotaFiscalEntTotalServico.CodImpostoPIS_nfets = infoNotaFiscalEntTotalServico.CodImpostoPIS_nfets
            End If

            'COFINS
            If String.IsNullOrEmpty(infoNotaFiscalEntTotalServico.CodImpostoCOFINS_nfets) Then
                NotaFiscalEntrada.NotaFiscalEntTotalServico.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTotalServico.ColumnNames.CodImpostoCOFINS_nfets)
            Else
                NotaFiscalEntrada.NotaFiscalEntTotalServico.CodImpostoCOFINS_nfets = infoNotaFiscalEntTotalServico.CodImpostoCOFINS_nfets
            End If

            'CSSL
            If String.IsNullOrEmpty(infoNotaFiscalEntTotalServico.CodImpostoCSSL_nfets) Then
                NotaFiscalEntrada.NotaFiscalEntTotalServico.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTotalServico.ColumnNames.CodImpostoCSSL_nfets)
            Else
                NotaFiscalEntrada.NotaFiscalEntTotalServico.CodImpostoCSSL_nfets = infoNotaFiscalEntTotalServico.CodImpostoCSSL_nfets
            End If

            'INSS
            If String.IsNullOrEmpty(infoNotaFiscalEntTotalServico.CodImpostoINSS_nfets) Then
                NotaFiscalEntrada.NotaFiscalEntTotalServico.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTotalServico.ColumnNames.CodImpostoINSS_nfets)
            Else
                NotaFiscalEntrada.NotaFiscalEntTotalServico.CodImpostoINSS_nfets = infoNotaFiscalEntTotalServico.CodImpostoINSS_nfets
            End If

            'ISS
            If String.IsNullOrEmpty(infoNotaFiscalEntTotalServico.CodImpostoISS_nfets) Then
                NotaFiscalEntrada.NotaFiscalEntTotalServico.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTotalServico.ColumnNames.CodImpostoISS_nfets)
            Else
                NotaFiscalEntrada.NotaFiscalEntTotalServico.CodImpostoISS_nfets = infoNotaFiscalEntTotalServico.CodImpostoISS_nfets
            End If

            ' Reforma Tributária
            ' CBS
            If String.IsNullOrEmpty(infoNotaFiscalEntTotalServico.CodImpostoCBS_nfets) Then
                ' The CBS, IBS UF and IBS Mun codes follow the same empty-to-null rule as the
                ' older taxes. For example, CodImpostoCBS_nfets = "" calls SetColumnNullBase for
                ' that column, so no empty string reaches the row, while any non-empty value is
                ' assigned in the Else branch.
                NotaFiscalEntrada.NotaFiscalEntTotalServico.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTotalServico.ColumnNames.CodImpostoCBS_nfets)
            Else
                NotaFiscalEntrada.NotaFiscalEntTotalServico.CodImpostoCBS_nfets = infoNotaFiscalEntTotalServico.CodImpostoCBS_nfets
            End If

            'IBS UF
            If String.IsNullOrEmpty(infoNotaFiscalEntTotalServico.CodImpostoIBSUF_nfets) Then
                NotaFiscalEntrada.NotaFiscalEntTotalServico.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTotalServico.ColumnNames.CodImpostoIBSUF_nfets)
            Else
                NotaFiscalEntrada.NotaFiscalEntTotalServico.CodImpostoIBSUF_nfets = infoNotaFiscalEntTotalServico.CodImpostoIBSUF_nfets
            End If

            'IBS Mun
            If String.IsNullOrEmpty(infoNotaFiscalEntTotalServico.CodImpostoIBSMun_nfets) Then
                NotaFiscalEntrada.NotaFiscalEntTotalServico.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTotalServico.ColumnNames.CodImpostoIBSMun_nfets)
            Else
                NotaFiscalEntrada.NotaFiscalEntTotalServico.CodImpostoIBSMun_nfets = infoNotaFiscalEntTotalServico.CodImpostoIBSMun_nfets
            End If



            ' The base-of-calculation percentages and values for ISS, IRRF, PIS, COFINS, CSSL and
            ' INSS are assigned without a null test. Nothing here checks that a base value agrees
            ' with its percentage or with ValTotServ_nfets; both are stored as received.
            NotaFiscalEntrada.NotaFiscalEntTotalServico.PorcBaseCalculoISS_nfets = infoNotaFiscalEntTotalServico.PorcBaseCalculoISS_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.ValBaseCalculoISS_nfets = infoNotaFiscalEntTotalServico.ValBaseCalculoISS_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.PorcBaseCalculoIRRF_nfets = infoNotaFiscalEntTotalServico.PorcBaseCalculoIRRF_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.ValBaseCalculoIRRF_nfets = infoNotaFiscalEntTotalServico.ValBaseCalculoIRRF_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.PorcBaseCalculoPIS_nfets = infoNotaFiscalEntTotalServico.PorcBaseCalculoPIS_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.ValBaseCalculoPIS_nfets = infoNotaFiscalEntTotalServico.ValBaseCalculoPIS_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.PorcBaseCalculoCOFINS_nfets = infoNotaFiscalEntTotalServico.PorcBaseCalculoCOFINS_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.ValBaseCalculoCOFINS_nfets = infoNotaFiscalEntTotalServico.ValBaseCalculoCOFINS_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.PorcBaseCalculoCSSL_nfets = infoNotaFiscalEntTotalServico.PorcBaseCalculoCSSL_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.ValBaseCalculoCSSL_nfets = infoNotaFiscalEntTotalServico.ValBaseCalculoCSSL_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.PorcBaseCalculoINSS_nfets = infoNotaFiscalEntTotalServico.PorcBaseCalculoINSS_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.ValBaseCalculoINSS_nfets = infoNotaFiscalEntTotalServico.ValBaseCalculoINSS_nfets
            ' ValParcDeduzirIRRF_nfets is stored next to the IRRF figures, but nothing in this
            ' method subtracts it from ValIRRF_nfets. Both keep the source values.
            NotaFiscalEntrada.NotaFiscalEntTotalServico.ValParcDeduzirIRRF_nfets = infoNotaFiscalEntTotalServico.ValParcDeduzirIRRF_nfets

            '#73456 alteração no objeto de NF para armazenar os novos campos sugeridos na task
            NotaFiscalEntrada.NotaFiscalEntTotalServico.ValBasePisCredito_nfets = infoNotaFiscalEntTotalServico.ValBasePisCredito_nfets
            ' These four credit fields (PIS and COFINS base and value) are separate from the PIS
            ' and COFINS values copied earlier and are assigned unconditionally, with no null
            ' test.
            NotaFiscalEntrada.NotaFiscalEntTotalServico.ValPisCredito_nfets = infoNotaFiscalEntTotalServico.ValPisCredito_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.ValBaseCofinsCredito_nfets = infoNotaFiscalEntTotalServico.ValBaseCofinsCredito_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.ValCofinsCredito_nfets = infoNotaFiscalEntTotalServico.ValCofinsCredito_nfets

            ' Each NumCimp column is checked with IsColumnNull on the source and marked null on
            ' the target when unset, so an absent number stays null. The nine checks are
            ' independent, one per tax, in the order ISS, IRRF, PIS, COFINS, CSLL, INSS, CBS, IBS
            ' UF and IBS Mun.
            If infoNotaFiscalEntTotalServico.IsColumnNull(infoNotaFiscalEntTotalServico.ColumnNames.NumCimpISS_nfets) Then
                NotaFiscalEntrada.NotaFiscalEntTotalServico.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTotalServico.ColumnNames.NumCimpISS_nfets)
            Else
                NotaFiscalEntrada.NotaFiscalEntTotalServico.NumCimpISS_nfets = infoNotaFiscalEntTotalServico.NumCimpISS_nfets
            End If
            If infoNotaFiscalEntTotalServico.IsColumnNull(infoNotaFiscalEntTotalServico.ColumnNames.NumCimpIRRF_nfets) Then
                NotaFiscalEntrada.NotaFiscalEntTotalServico.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTotalServico.ColumnNames.NumCimpIRRF_nfets)
            Else
                NotaFiscalEntrada.NotaFiscalEntTotalServico.NumCimpIRRF_nfets = infoNotaFiscalEntTotalServico.NumCimpIRRF_nfets
            End If
            If infoNotaFiscalEntTotalServico.IsColumnNull(infoNotaFiscalEntTotalServico.ColumnNames.NumCimpPIS_nfets) Then
                NotaFiscalEntrada.NotaFiscalEntTotalServico.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTotalServico.ColumnNames.NumCimpPIS_nfets)
            Else
                NotaFiscalEntrada.NotaFiscalEntTotalServico.NumCimpPIS_nfets = infoNotaFiscalEntTotalServico.NumCimpPIS_nfets
            End If
            If infoNotaFiscalEntTotalServico.IsColumnNull(infoNotaFiscalEntTotalServico.ColumnNames.NumCimpCOFINS_nfets) Then
                NotaFiscalEntrada.NotaFiscalEntTotalServico.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTotalServico.ColumnNames.NumCimpCOFINS_nfets)
            Else
                NotaFiscalEntrada.NotaFiscalEntTotalServico.NumCimpCOFINS_nfets = infoNotaFiscalEntTotalServico.NumCimpCOFINS_nfets
            End If
            ' The NumCimp column for this tax is spelled CSLL, as are the PossuiDiferencaXML flags
            ' further down, while the rate, value and code fields above use CSSL. Keep each name
            ' exactly as the record spells it when editing.
            If infoNotaFiscalEntTotalServico.IsColumnNull(infoNotaFiscalEntTotalServico.ColumnNames.NumCimpCSLL_nfets) Then
                NotaFiscalEntrada.NotaFiscalEntTotalServico.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTotalServico.ColumnNames.NumCimpCSLL_nfets)
            Else
                NotaFiscalEntrada.NotaFiscalEntTotalServico.NumCimpCSLL_nfets = infoNotaFiscalEntTotalServico.NumCimpCSLL_nfets
            End If
            If infoNotaFiscalEntTotalServico.IsColumnNull(infoNotaFiscalEntTotalServico.ColumnNames.NumCimpINSS_nfets) Then
                NotaFiscalEntrada.NotaFiscalEntTotalServico.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTotalServico.ColumnNames.NumCimpINSS_nfets)
            Else
                NotaFiscalEntrada.NotaFiscalEntTotalServico.NumCimpINSS_nfets = infoNotaFiscalEntTotalServico.NumCimpINSS_nfets
            End If
            ' The CBS and IBS NumCimp numbers follow the same IsColumnNull rule as the six older
            ' taxes above.
            If infoNotaFiscalEntTotalServico.IsColumnNull(infoNotaFiscalEntTotalServico.ColumnNames.NumCimpCBS_nfets) Then
                NotaFiscalEntrada.NotaFiscalEntTotalServico.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTotalServico.ColumnNames.NumCimpCBS_nfets)
            Else
                NotaFiscalEntrada.NotaFiscalEntTotalServico.NumCimpCBS_nfets = infoNotaFiscalEntTotalServico.NumCimpCBS_nfets
            End If
            If infoNotaFiscalEntTotalServico.IsColumnNull(infoNotaFiscalEntTotalServico.ColumnNames.NumCimpIBSUF_nfets) Then
                NotaFiscalEntrada.NotaFiscalEntTotalServico.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTotalServico.ColumnNames.NumCimpIBSUF_nfets)
            Else
                NotaFiscalEntrada.NotaFiscalEntTotalServico.NumCimpIBSUF_nfets = infoNotaFiscalEntTotalServico.NumCimpIBSUF_nfets
            End If

            If infoNotaFiscalEntTotalServico.IsColumnNull(infoNotaFiscalEntTotalServico.ColumnNames.NumCimpIBSMun_nfets) Then
                NotaFiscalEntrada.NotaFiscalEntTotalServico.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTotalServico.ColumnNames.NumCimpIBSMun_nfets)
            Else
                NotaFiscalEntrada.NotaFiscalEntTotalServico.NumCimpIBSMun_nfets = infoNotaFiscalEntTotalServico.NumCimpIBSMun_nfets
            End If

            ' The reduction percentages and the nominal and effective rates for CBS, IBS UF and
            ' IBS Municipio are copied unchecked. Nothing here derives an effective rate from a
            ' nominal rate and a reduction; each is taken as stored in the source.
            NotaFiscalEntrada.NotaFiscalEntTotalServico.PorcentReducaoCBS_nfets = infoNotaFiscalEntTotalServico.PorcentReducaoCBS_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.PorcentReducaoIBS_nfets = infoNotaFiscalEntTotalServico.PorcentReducaoIBS_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.PorcCBS_nfets = infoNotaFiscalEntTotalServico.PorcCBS_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.PorcCBSEfetiva_nfets = infoNotaFiscalEntTotalServico.PorcCBSEfetiva_nfets

            NotaFiscalEntrada.NotaFiscalEntTotalServico.PorcIBSUF_nfets = infoNotaFiscalEntTotalServico.PorcIBSUF_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.PorcIBSUFEfetiva_nfets = infoNotaFiscalEntTotalServico.PorcIBSUFEfetiva_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.PorcIBSMunicipio_nfets = infoNotaFiscalEntTotalServico.PorcIBSMunicipio_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.PorcIBSMunicipioEfetiva_nfets = infoNotaFiscalEntTotalServico.PorcIBSMunicipioEfetiva_nfets

            ' The shared CBS/IBS base and the three resulting values are copied as they are. No
            ' total is recomputed, and nothing checks them against the rates just above.
            NotaFiscalEntrada.NotaFiscalEntTotalServico.ValBaseCBSIBS_nfets = infoNotaFiscalEntTotalServico.ValBaseCBSIBS_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.ValCBS_nfets = infoNotaFiscalEntTotalServico.ValCBS_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.ValIBSUF_nfets = infoNotaFiscalEntTotalServico.ValIBSUF_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.ValIBSMunicipio_nfets = infoNotaFiscalEntTotalServico.ValIBSMunicipio_nfets

            If Not String.IsNullOrEmpty(infoNotaFiscalEntTotalServico.CodImpostoCBS_nfets) Then NotaFiscalEntrada.NotaFiscalEntTotalServico.CodImpostoCBS_nfets = infoNotaFiscalEntTotalServico.CodImpostoCBS_nfets
            If Not String.IsNullOrEmpty(infoNotaFiscalEntTotalServico.CodImpostoIBSUF_nfets) Then NotaFiscalEntrada.NotaFiscalEntTotalServico.CodImpostoIBSUF_nfets = infoNotaFiscalEntTotalServico.CodImpostoIBSUF_nfets
            If Not String.IsNullOrEmpty(infoNotaFiscalEntTotalServico.CodImpostoIBSMun_nfets) Then NotaFiscalEntrada.NotaFiscalEntTotalServico.CodImpostoIBSMun_nfets = infoNotaFiscalEntTotalServico.CodImpostoIBSMun_nfets

            ' The six PossuiDiferencaXML flags are copied one per tax for ISS, IRRF, PIS, COFINS,
            ' CSLL and INSS; none is copied for CBS or IBS.
            NotaFiscalEntrada.NotaFiscalEntTotalServico.ISSPossuiDiferencaXML_nfets = infoNotaFiscalEntTotalServico.ISSPossuiDiferencaXML_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.IRRFPossuiDiferencaXML_nfets = infoNotaFiscalEntTotalServico.IRRFPossuiDiferencaXML_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.PISPossuiDiferencaXML_nfets = infoNotaFiscalEntTotalServico.PISPossuiDiferencaXML_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.COFINSPossuiDiferencaXML_nfets = infoNotaFiscalEntTotalServico.COFINSPossuiDiferencaXML_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.CSLLPossuiDiferencaXML_nfets = infoNotaFiscalEntTotalServico.CSLLPossuiDiferencaXML_nfets
            NotaFiscalEntrada.NotaFiscalEntTotalServico.INSSPossuiDiferencaXML_nfets = infoNotaFiscalEntTotalServico.INSSPossuiDiferencaXML_nfets

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the transport data from the repository record into
    ''' NotaFiscalEntrada.NotaFiscalEntTransporte. Header NotaFiscalEnt must already hold the company and
    ''' invoice number, because the key fields come from it.
    ''' </summary>
    Public Sub TraduzirDTONotaFiscalEntTransporte(ByRef NotaFiscalEntrada As NotaFiscalEnt, infoNotasFiscaisEntTransporte As NotasFiscaisEntTransporteInfo)
        ' As in the totals method, the Catch only rethrows. A failure leaves the transport fields
        ' assigned so far in place and passes the original exception up unchanged.
        Try

            ' The transport row takes its company and number from the header, not from the source
            ' record. If the header's key changes after this call, the row keeps the values read
            ' here until the method runs again.
            NotaFiscalEntrada.NotaFiscalEntTransporte.Empresa_nfet = NotaFiscalEntrada.NotaFiscalEnt.Empresa_nfe
            NotaFiscalEntrada.NotaFiscalEntTransporte.NumNfe_nfet = NotaFiscalEntrada.NotaFiscalEnt.Num_nfe
            ' Frete_nfet, Qtde_nfet and both weights are assigned without a null test, while the
            ' text fields go through the empty-to-null rule.
            NotaFiscalEntrada.NotaFiscalEntTransporte.Frete_nfet = infoNotasFiscaisEntTransporte.Frete_nfet

            If String.IsNullOrEmpty(infoNotasFiscaisEntTransporte.Placa_nfet) Then
                ' Plate, plate UF, species, brand and number all use String.IsNullOrEmpty, so an
                ' empty string from the source is marked null instead of being stored as text.
                NotaFiscalEntrada.NotaFiscalEntTransporte.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTransporte.ColumnNames.Placa_nfet)
            Else
                NotaFiscalEntrada.NotaFiscalEntTransporte.Placa_nfet = infoNotasFiscaisEntTransporte.Placa_nfet
            End If

            If String.IsNullOrEmpty(infoNotasFiscaisEntTransporte.UfPlaca_nfet) Then
                NotaFiscalEntrada.NotaFiscalEntTransporte.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTransporte.ColumnNames.UfPlaca_nfet)
            Else
                NotaFiscalEntrada.NotaFiscalEntTransporte.UfPlaca_nfet = infoNotasFiscaisEntTransporte.UfPlaca_nfet
            End If
            NotaFiscalEntrada.NotaFiscalEntTransporte.Qtde_nfet = infoNotasFiscaisEntTransporte.Qtde_nfet

            If String.IsNullOrEmpty(infoNotasFiscaisEntTransporte.Especie_nfet) Then
                NotaFiscalEntrada.NotaFiscalEntTransporte.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTransporte.ColumnNames.Especie_nfet)
            Else
                NotaFiscalEntrada.NotaFiscalEntTransporte.Especie_nfet = infoNotasFiscaisEntTransporte.Especie_nfet
            End If

            If String.IsNullOrEmpty(infoNotasFiscaisEntTransporte.Marca_nfet) Then
                NotaFiscalEntrada.NotaFiscalEntTransporte.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTransporte.ColumnNames.Marca_nfet)
            Else
                NotaFiscalEntrada.NotaFiscalEntTransporte.Marca_nfet = infoNotasFiscaisEntTransporte.Marca_nfet
            End If

            If String.IsNullOrEmpty(infoNotasFiscaisEntTransporte.Numero_nfet) Then
                NotaFiscalEntrada.NotaFiscalEntTransporte.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTransporte.ColumnNames.Numero_nfet)
            Else
                NotaFiscalEntrada.NotaFiscalEntTransporte.Numero_nfet = infoNotasFiscaisEntTransporte.Numero_nfet
            End If
            NotaFiscalEntrada.NotaFiscalEntTransporte.PesoBruto_nfet = infoNotasFiscaisEntTransporte.PesoBruto_nfet
            NotaFiscalEntrada.NotaFiscalEntTransporte.PesoLiquido_nfet = infoNotasFiscaisEntTransporte.PesoLiquido_nfet
            If infoNotasFiscaisEntTransporte.IsColumnNull(infoNotasFiscaisEntTransporte.ColumnNames.CodPes_nfet) Then
                ' CodPes_nfet is the only transport field checked with IsColumnNull, so a code
                ' that is unset in the source stays null instead of being read through the typed
                ' property.
                NotaFiscalEntrada.NotaFiscalEntTransporte.SetColumnNullBase(NotaFiscalEntrada.NotaFiscalEntTransporte.ColumnNames.CodPes_nfet)
            Else
                NotaFiscalEntrada.NotaFiscalEntTransporte.CodPes_nfet = infoNotasFiscaisEntTransporte.CodPes_nfet
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fills NotaFiscalEntrada.NotaFiscalEntStatus for a status record. Every value written here
    ''' comes from the header NotaFiscalEnt or from the clock, so NotaFiscalEnt must carry the current status and user
    ''' before the call.
    ''' </summary>
    Public Sub TraduzirDTONotaFiscalEntStatus(ByRef NotaFiscalEntrada As NotaFiscalEnt, infoNotasFiscaisEntStatus As NotasFiscaisEntStatusInfo)
        ' Failures propagate unchanged through the rethrow. Any of the key, status and user
        ' assignments made before the failure stay set.
        Try

            NotaFiscalEntrada.NotaFiscalEntStatus.Empresa_nfes = NotaFiscalEntrada.NotaFiscalEnt.Empresa_nfe
            NotaFiscalEntrada.NotaFiscalEntStatus.NumNfe_nfes = NotaFiscalEntrada.NotaFiscalEnt.Num_nfe
            ' The status and the user who made the change are taken from the header NotaFiscalEnt. The status
            ' row therefore always mirrors the header at the moment of the call.
            NotaFiscalEntrada.NotaFiscalEntStatus.Status_nfes = NotaFiscalEntrada.NotaFiscalEnt.Status_nfe
            NotaFiscalEntrada.NotaFiscalEntStatus.UsrAlt_nfes = NotaFiscalEntrada.NotaFiscalEnt.Usuario_nfe
            ' DataAlt_nfes is taken from Now, the local clock at the moment of the call. Two calls
            ' for the same header therefore give two different timestamps, even when the header's
            ' status and user have not changed.
            NotaFiscalEntrada.NotaFiscalEntStatus.DataAlt_nfes = Now

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
