' Fills the service-tax part of an outgoing nota fiscal DTO. It reads the issuing company's record
' and the customer, fetches the tax configuration for the note's service code, and then computes
' base, rate and value for ISS, IRRF, PIS, COFINS, CSLL and INSS. It then applies the CSRF minimum
' rule and runs the CBS/IBS reform calculation, which reuses the ISS, PIS and COFINS values just
' computed. The helpers below supply rounded bases, per-company minimum amounts, de-para positions
' for NFSe codes and item totals. Every method rethrows any exception to its caller.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Fiscal.Utilitarios
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal.TiposAuxiliaresNotaFiscal
Imports Talledex.UAU.Fiscal.ClassesTransferencia
Imports Talledex.UAU.Fiscal.ClassesDeNegocio.NFSaida
Imports Talledex.UAU.Fiscal.ClassesDeNegocio.Emissao
Imports Talledex.UAU.Fiscal.Fornecedores.eSocialFornecedores


Partial Public Class GerNotaFiscal

   Implements IDisposable


#Region "Métodos Privados"

   ''' <summary>
   ''' Works on the DTO's infoNotaFiscalTotalServico in place. The order of the blocks matters: the
   ''' CSRF check needs the PIS, COFINS and CSLL values, and the reform block needs the final ISS,
   ''' PIS and COFINS. totNaoCalc is the service amount exempt from calculation, and it is
   ''' subtracted from every tax base.
   ''' </summary>
   Public Sub PreencheDTOConfiguracaoServicoFiscal(ByRef DTONFSaida As DTONotaFiscalSaida, ByVal totNaoCalc As Double)
      Dim codServico As New GerCodigoServicos
      Dim Rst As New UAUADODB.Recordset
      Dim repoEmp As New GerEmpresas
      Dim repoPes As New Pessoas
      Dim buscaPes As New Talledex.UAU.Comp.GerPessoas
      Dim validacao As New Talledex.UAU.Fiscal.Validacoes.ValidacoesNotaFiscal

      Try
         ' Rst keeps the issuing company's row for the whole method, because CodigoCidade, UF and
         ' CodIBGE are read from it again in the reform and NFSe steps.
         Rst = repoEmp.ConsultarEmpresaNotaFiscal(DTONFSaida.infoNotasFiscais.EmpresaEscr_nf)
         repoPes = buscaPes.ConsultarPessoasComEnderecoPorChave(DTONFSaida.infoNotasFiscais.CodPes_nf)

         ' When the customer lookup returns no row, no field of the DTO is touched and the method
         ' returns normally.
         If Not repoPes.DefaultView.EOF Then
            Dim ImpostosCodigoServicoFiscal As AliquotaImpostoCodigoServicoFiscal
            ' The configuration is keyed by company, customer, service code, company city, note
            ' city, outgoing note type, person type and CNAE. CodigoCidade is concatenated with ""
            ' first, so a null becomes an empty string, and CInt of an empty string raises a
            ' conversion error.
            ImpostosCodigoServicoFiscal = codServico.BuscaConfiguracaoImpostosCodigoServicoFiscal(DTONFSaida.infoNotasFiscais.EmpresaEscr_nf, _
                                                                                                  DTONFSaida.infoNotasFiscais.CodPes_nf, _
                                                                                                  DTONFSaida.infoNotasFiscais.NumCsf_nf, _
                                                                                                  CInt(Rst.Fields("CodigoCidade").Value & ""), _
                                                                                                  DTONFSaida.infoNotasFiscais.NumCid_nf, _
                                                                                                  TipoNotaFiscais.Saida, _
                                                                                                  repoPes.DefaultView.Fields("TipoPes").Value, _
                                                                                                  DTONFSaida.infoNotasFiscais.CNAE_nf, _
                                                                                                  "")

            '###############
            'infoNotaFiscalTotalServico

            Dim itemTotalServico = DTONFSaida.infoNotaFiscalTotalServico
            Dim baseCalculo, impostoMinimo As Double

            ' The discount is forced to 0 before any base is computed, so every tax base below
            ' subtracts a zero discount.
            itemTotalServico.ValDesconto_nfts = 0
            ' Tax codes follow a fixed pattern for every tax: the number is stored only when it is
            ' present and greater than zero, and the code only when it is present. Otherwise the
            ' column is set to null rather than left holding an old value.
            If Not IsNothing(ImpostosCodigoServicoFiscal.NumCimpISS) AndAlso ImpostosCodigoServicoFiscal.NumCimpISS > 0 Then
                itemTotalServico.NumCimpISS_nfts = CInt(ImpostosCodigoServicoFiscal.NumCimpISS)
            Else
                itemTotalServico.SetColumnNull(itemTotalServico.ColumnNames.NumCimpISS_nfts)
            End If

            If Not IsNothing(ImpostosCodigoServicoFiscal.CodImpostoISS) Then
                itemTotalServico.CodImpostoISS_nfts = ImpostosCodigoServicoFiscal.CodImpostoISS
            Else
                itemTotalServico.SetColumnNull(itemTotalServico.ColumnNames.CodImpostoISS_nfts)
            End If

            itemTotalServico.PorcBaseCalculoISS_nfts = ImpostosCodigoServicoFiscal.PorcBaseCalculoISS_csfp
            ' Base = percent/100 × (service total − totNaoCalc − discount), rounded to 2 places.
            ' Example: percent 60, total 1000, totNaoCalc 200 and discount 0 give 0.6 × 800 = 480.
            baseCalculo = NFCalcularValorBaseServico(ImpostosCodigoServicoFiscal.PorcBaseCalculoISS_csfp, _
                                                     itemTotalServico.ValDesconto_nfts, _
                                                     totNaoCalc, _
                                                     itemTotalServico.ValTotServ_nfts)
            itemTotalServico.ValBaseCalculoISS_nfts = baseCalculo
            itemTotalServico.PorcISS_nfts = ImpostosCodigoServicoFiscal.PorcISS_csfp
            ' Reads the company's configured minimum for ISS from the key WValorMinISS. A type
            ' with no config entry yields 0.
            impostoMinimo = NFPreencherValorMinimoDosImpostos(DTONFSaida.infoNotasFiscais.Empresa_nf, _
                                                              TiposDeImpostoNotaFiscal.ISS)

            ' ISS passes 0 for the second amount and for the deduction, and False for both flags.
            ' Unlike the federal taxes, it has no CSRF handling.
            itemTotalServico.ValISS_nfts = NFCalcularValorImpostoServico(baseCalculo, _
                                                                         0, _
                                                                         itemTotalServico.PorcISS_nfts, _
                                                                         0, _
                                                                         impostoMinimo, _
                                                                         False, _
                                                                         False)

            itemTotalServico.DeduzirNfISS_nfts = ImpostosCodigoServicoFiscal.DeduzirNfISS_csfp

            If Not IsNothing(ImpostosCodigoServicoFiscal.NumCimpIRRF_csf) AndAlso ImpostosCodigoServicoFiscal.NumCimpIRRF_csf > 0 Then
                itemTotalServico.NumCimpIRRF_nfts = CInt(ImpostosCodigoServicoFiscal.NumCimpIRRF_csf)
            Else
                itemTotalServico.SetColumnNull(itemTotalServico.ColumnNames.NumCimpIRRF_nfts)
            End If

            If Not IsNothing(ImpostosCodigoServicoFiscal.CodImpostoIRRF_csf) Then
                itemTotalServico.CodImpostoIRRF_nfts = ImpostosCodigoServicoFiscal.CodImpostoIRRF_csf
            Else
                itemTotalServico.SetColumnNull(itemTotalServico.ColumnNames.CodImpostoIRRF_nfts)
            End If

            itemTotalServico.PorcBaseCalculoIRRF_nfts = ImpostosCodigoServicoFiscal.PorcBaseCalculoIRRF_csf
            baseCalculo = NFCalcularValorBaseServico(ImpostosCodigoServicoFiscal.PorcBaseCalculoIRRF_csf, _
                                                     itemTotalServico.ValDesconto_nfts, _
                                                     totNaoCalc, _
                                                     itemTotalServico.ValTotServ_nfts)
            itemTotalServico.ValBaseCalculoIRRF_nfts = baseCalculo
            itemTotalServico.PorcIRRF_nfts = ImpostosCodigoServicoFiscal.PorcIRRF_csf
            itemTotalServico.OrigemBaseCalcIRRF_nfts = TipoOrigemValorBaseCalc.Pessoa
            ' IRRF is the only tax given the note's product total and the configured deduction.
            ' Double.Parse throws when ValorDeducaoIRRF is not numeric text, and that exception
            ' goes to the caller.
            impostoMinimo = NFPreencherValorMinimoDosImpostos(DTONFSaida.infoNotasFiscais.Empresa_nf, _
            TiposDeImpostoNotaFiscal.IRRF)
            '#18814
            'Fo feito algumas  modificações no método NFCalcularValorImpostoServico que isolar todas as operações de calculo na aba Base da classe NotaFiscal.
            'Foi feito a adequação para passar o valor de deduzir que vem configurado no modelo de serviço.
            itemTotalServico.ValIRRF_nfts = NFCalcularValorImpostoServico(itemTotalServico.ValBaseCalculoIRRF_nfts, _
                                                                          DTONFSaida.infoNotaFiscalTotalProduto.ValTotProd_nftp, _
                                                                          itemTotalServico.PorcIRRF_nfts, _
                                                                          Double.Parse(ImpostosCodigoServicoFiscal.ValorDeducaoIRRF), _
                                                                          impostoMinimo, _
                                                                          True, _
                                                                          False)

            itemTotalServico.DeduzirNfIRRF_nfts = ImpostosCodigoServicoFiscal.DeduzirNfIRRF_csf
            ' The deduction is stored as configured, next to the computed IRRF, so the note keeps
            ' the amount that was subtracted.
            itemTotalServico.ValParcDeduzirIRRF_nfts = ImpostosCodigoServicoFiscal.ValorDeducaoIRRF
            If Not IsNothing(ImpostosCodigoServicoFiscal.NumCimpPIS_csf) AndAlso ImpostosCodigoServicoFiscal.NumCimpPIS_csf > 0 Then
                itemTotalServico.NumCimpPIS_nfts = ImpostosCodigoServicoFiscal.NumCimpPIS_csf
            Else
                itemTotalServico.SetColumnNull(itemTotalServico.ColumnNames.NumCimpPIS_nfts)
            End If

            If Not IsNothing(ImpostosCodigoServicoFiscal.CodImpostoPIS_csf) Then
                itemTotalServico.CodImpostoPIS_nfts = ImpostosCodigoServicoFiscal.CodImpostoPIS_csf
            Else
                itemTotalServico.SetColumnNull(itemTotalServico.ColumnNames.CodImpostoPIS_nfts)
            End If

            itemTotalServico.PorcBaseCalculoPIS_nfts = ImpostosCodigoServicoFiscal.PorcBaseCalculoPIS_csf
            baseCalculo = NFCalcularValorBaseServico(ImpostosCodigoServicoFiscal.PorcBaseCalculoPIS_csf, _
                                                     itemTotalServico.ValDesconto_nfts, _
                                                     totNaoCalc, _
                                                     itemTotalServico.ValTotServ_nfts)

            itemTotalServico.ValBaseCalculoPIS_nfts = baseCalculo
            itemTotalServico.PorcPIS_nfts = ImpostosCodigoServicoFiscal.PorcPIS_csf
            itemTotalServico.OrigemBaseCalcPIS_nfts = TipoOrigemValorBaseCalc.Pessoa
            ' First PIS pass: minimum 0, and the last flag says whether the tax type is a CSRF
            ' code. This value stands when the type is CSRF. Otherwise it is recomputed below with
            ' the company minimum.
            itemTotalServico.ValPIS_nfts = NFCalcularValorImpostoServico(baseCalculo, _
                                                                         0, _
                                                                         itemTotalServico.PorcPIS_nfts, 0, 0, True, _
                                                                         validacao.SeCodigoImpostoCSRF(CByte(ImpostosCodigoServicoFiscal.TipoImposto_PIS)))

            itemTotalServico.DeduzirNfPIS_nfts = ImpostosCodigoServicoFiscal.DeduzirNfPIS_csf
            Dim codigoImpostoUsadoPIS As Boolean = False
            ' CSRF-coded PIS only records whether a tax number is configured. The three flags
            ' decide below whether the combined CSRF minimum applies.
            If validacao.SeCodigoImpostoCSRF(CByte(ImpostosCodigoServicoFiscal.TipoImposto_PIS)) Then
                If Not IsNothing(ImpostosCodigoServicoFiscal.NumCimpPIS_csf) AndAlso ImpostosCodigoServicoFiscal.NumCimpPIS_csf > 0 Then
                    codigoImpostoUsadoPIS = True
                End If
            Else
                impostoMinimo = NFPreencherValorMinimoDosImpostos(DTONFSaida.infoNotasFiscais.Empresa_nf, _
                                                                  CByte(ImpostosCodigoServicoFiscal.TipoImposto_PIS))
                ' codigoImpostoUsadoPIS is still False on this branch, because it is set only in
                ' the CSRF branch. The recompute therefore differs from the first pass only by the
                ' PIS minimum.
                itemTotalServico.ValPIS_nfts = NFCalcularValorImpostoServico(baseCalculo, _
                                                                             0, _
                                                                             itemTotalServico.PorcPIS_nfts, _
                                                                             0, impostoMinimo, _
                                                                             True, codigoImpostoUsadoPIS)
            End If

            ' COFINS repeats the PIS sequence: null-or-set codes, base from its own percent, a
            ' first pass with minimum 0, then either the CSRF flag or a recompute with its
            ' minimum.
            If Not IsNothing(ImpostosCodigoServicoFiscal.NumCimpCOFINS_csf) AndAlso ImpostosCodigoServicoFiscal.NumCimpCOFINS_csf > 0 Then
                itemTotalServico.NumCimpCOFINS_nfts = ImpostosCodigoServicoFiscal.NumCimpCOFINS_csf
            Else
                itemTotalServico.SetColumnNull(itemTotalServico.ColumnNames.NumCimpCOFINS_nfts)
            End If

            If Not IsNothing(ImpostosCodigoServicoFiscal.CodImpostoCOFINS_csf) Then
                itemTotalServico.CodImpostoCOFINS_nfts = ImpostosCodigoServicoFiscal.CodImpostoCOFINS_csf
            Else
                itemTotalServico.SetColumnNull(itemTotalServico.ColumnNames.CodImpostoCOFINS_nfts)
            End If

            itemTotalServico.PorcBaseCalculoCOFINS_nfts = ImpostosCodigoServicoFiscal.PorcBaseCalculoCOFINS_csf
            baseCalculo = NFCalcularValorBaseServico(itemTotalServico.PorcBaseCalculoCOFINS_nfts, _
                                                     itemTotalServico.ValDesconto_nfts, _
                                                     totNaoCalc, _
                                                     itemTotalServico.ValTotServ_nfts)

            itemTotalServico.ValBaseCalculoCOFINS_nfts = baseCalculo
            itemTotalServico.PorcCOFINS_nfts = ImpostosCodigoServicoFiscal.PorcCOFINS_csf
            itemTotalServico.OrigemBaseCalcCOFINS_nfts = TipoOrigemValorBaseCalc.Pessoa
            itemTotalServico.ValCOFINS_nfts = NFCalcularValorImpostoServico(baseCalculo, _
                                                                            0, _
                                                                            itemTotalServico.PorcCOFINS_nfts, _
                                                                            0, _
                                                                            0, True, _
                                                                            validacao.SeCodigoImpostoCSRF(CByte(ImpostosCodigoServicoFiscal.TipoImposto_COFINS)))
            itemTotalServico.DeduzirNfCOFINS_nfts = ImpostosCodigoServicoFiscal.DeduzirNfCOFINS_csf
            Dim codigoImpostoUsadoCOFINS As Boolean = False

            ' As with PIS, a CSRF-coded COFINS keeps its first-pass value. Only a non-CSRF COFINS
            ' is recomputed with the WValorMinCOFINS minimum.
            If validacao.SeCodigoImpostoCSRF(CByte(ImpostosCodigoServicoFiscal.TipoImposto_COFINS)) Then
                If Not IsNothing(ImpostosCodigoServicoFiscal.NumCimpCOFINS_csf) AndAlso ImpostosCodigoServicoFiscal.NumCimpCOFINS_csf > 0 Then
                    codigoImpostoUsadoCOFINS = True
                End If
            Else
                impostoMinimo = NFPreencherValorMinimoDosImpostos(DTONFSaida.infoNotasFiscais.Empresa_nf, _
                                                                  CByte(ImpostosCodigoServicoFiscal.TipoImposto_COFINS))
                itemTotalServico.ValCOFINS_nfts = NFCalcularValorImpostoServico(baseCalculo, _
                                                                                0, _
                                                                                itemTotalServico.PorcCOFINS_nfts, _
                                                                                0, _
                                                                                impostoMinimo, _
                                                                                True, codigoImpostoUsadoCOFINS)
            End If

            If Not IsNothing(ImpostosCodigoServicoFiscal.NumCimpCSLL_csf) AndAlso ImpostosCodigoServicoFiscal.NumCimpCSLL_csf > 0 Then
                itemTotalServico.NumCimpCSLL_nfts = CInt(ImpostosCodigoServicoFiscal.NumCimpCSLL_csf)
            Else
                itemTotalServico.SetColumnNull(itemTotalServico.ColumnNames.NumCimpCSLL_nfts)
            End If

            If Not IsNothing(ImpostosCodigoServicoFiscal.CodImpostoCSLL_csf) Then
                ' The CSLL configuration maps to columns spelled CSSL. Use those names when adding
                ' fields.
                itemTotalServico.CodImpostoCSSL_nfts = ImpostosCodigoServicoFiscal.CodImpostoCSLL_csf
            Else
                itemTotalServico.SetColumnNull(itemTotalServico.ColumnNames.CodImpostoCSSL_nfts)
            End If

            itemTotalServico.PorcBaseCalculoCSSL_nfts = ImpostosCodigoServicoFiscal.PorcBaseCalculoCSLL_csf
            baseCalculo = NFCalcularValorBaseServico(itemTotalServico.PorcBaseCalculoCSSL_nfts, _
                                                     itemTotalServico.ValDesconto_nfts, _
                                                     totNaoCalc, _
                                                     itemTotalServico.ValTotServ_nfts)

            itemTotalServico.ValBaseCalculoCSSL_nfts = baseCalculo
            itemTotalServico.PorcCSSL_nfts = ImpostosCodigoServicoFiscal.PorcCSLL_csf
            itemTotalServico.OrigemBaseCalcCSSL_nfts = TipoOrigemValorBaseCalc.Pessoa
            itemTotalServico.ValCSSL_nfts = NFCalcularValorImpostoServico(baseCalculo, _
                                                                          0, _
                                                                          itemTotalServico.PorcCSSL_nfts, _
                                                                          0, _
                                                                          0, True, _
                                                                          validacao.SeCodigoImpostoCSRF(CByte(ImpostosCodigoServicoFiscal.TipoImposto_CSLL)))

            itemTotalServico.DeduzirNfCSSL_nfts = ImpostosCodigoServicoFiscal.DeduzirNfCSLL_csf

            ' CSLL follows the same two-pass pattern as PIS and COFINS. Its flag is the last of
            ' the three that the CSRF rule below needs.
            Dim codigoImpostoUsadoCSLL As Boolean = False

            If validacao.SeCodigoImpostoCSRF(CByte(ImpostosCodigoServicoFiscal.TipoImposto_CSLL)) Then
                If Not IsNothing(ImpostosCodigoServicoFiscal.NumCimpCSLL_csf) AndAlso ImpostosCodigoServicoFiscal.NumCimpCSLL_csf > 0 Then
                    codigoImpostoUsadoCSLL = True
                End If
            Else
                impostoMinimo = NFPreencherValorMinimoDosImpostos(DTONFSaida.infoNotasFiscais.Empresa_nf, _
                                                                  CByte(ImpostosCodigoServicoFiscal.TipoImposto_CSLL))
                itemTotalServico.ValCSSL_nfts = NFCalcularValorImpostoServico(baseCalculo, _
                                                                              0, _
                                                                              itemTotalServico.PorcCSSL_nfts, _
                                                                              0, _
                                                                              impostoMinimo, _
                                                                              True, codigoImpostoUsadoCSLL)
            End If

            If Not IsNothing(ImpostosCodigoServicoFiscal.NumCimpINSS_csf) AndAlso ImpostosCodigoServicoFiscal.NumCimpINSS_csf > 0 Then
                itemTotalServico.NumCimpINSS_nfts = CInt(ImpostosCodigoServicoFiscal.NumCimpINSS_csf)
            Else
                itemTotalServico.SetColumnNull(itemTotalServico.ColumnNames.NumCimpINSS_nfts)
            End If

            If Not IsNothing(ImpostosCodigoServicoFiscal.CodImpostoINSS_csf) Then
                itemTotalServico.CodImpostoINSS_nfts = ImpostosCodigoServicoFiscal.CodImpostoINSS_csf
            Else
                itemTotalServico.SetColumnNull(itemTotalServico.ColumnNames.CodImpostoINSS_nfts)
            End If

            itemTotalServico.PorcBaseCalculoINSS_nfts = ImpostosCodigoServicoFiscal.PorcBaseCalculoINSS_csf
            baseCalculo = NFCalcularValorBaseServico(itemTotalServico.PorcBaseCalculoINSS_nfts, _
                                                     itemTotalServico.ValDesconto_nfts, _
                                                     totNaoCalc, _
                                                     itemTotalServico.ValTotServ_nfts)
            itemTotalServico.ValBaseCalculoINSS_nfts = baseCalculo
            itemTotalServico.PorcINSS_nfts = ImpostosCodigoServicoFiscal.PorcINSS_csf
            itemTotalServico.OrigemBaseCalcINSS_nfts = TipoOrigemValorBaseCalc.Pessoa
            ' INSS passes the literal 5 as its tax type. NFPreencherValorMinimoDosImpostos returns
            ' 0 for any value that matches none of its cases.
            impostoMinimo = NFPreencherValorMinimoDosImpostos(DTONFSaida.infoNotasFiscais.Empresa_nf, 5)
            itemTotalServico.ValINSS_nfts = NFCalcularValorImpostoServico(baseCalculo, _
                                                                          0, _
                                                                          itemTotalServico.PorcINSS_nfts, _
                                                                          0, impostoMinimo, True, False)

            itemTotalServico.DeduzirNfINSS_nfts = ImpostosCodigoServicoFiscal.DeduzirNfINSS_csf
            '-----------------------------------"Processamento do CSRF"----------------------------------
            If codigoImpostoUsadoPIS And codigoImpostoUsadoCOFINS And codigoImpostoUsadoCSLL Then
               ' This runs only when PIS, COFINS and CSLL are all CSRF-coded and all have a tax
               ' number. Their combined amount from CalcularValorCSRF is then compared with the
               ' company's WValorMinCSRF.
               Dim impostoCSRFMinimo As Double = NFPreencherValorMinimoDosImpostos(DTONFSaida.infoNotasFiscais.Empresa_nf, TiposDeImpostoNotaFiscal.CSRF)

               'Caso o valor do CSRF seja menor que o valor minimo de imposto para apurar a CSRF, é zerado o seu valor.
               If codServico.CalcularValorCSRF(itemTotalServico.ValPIS_nfts, itemTotalServico.ValCOFINS_nfts, itemTotalServico.ValCSSL_nfts) < impostoCSRFMinimo Then
                  ' Below the minimum, all three values, rates and deduct flags are cleared
                  ' together. Example: if CalcularValorCSRF returns 8 and the minimum is 10, all
                  ' three taxes drop to 0 and are no longer deducted from the note.
                  itemTotalServico.ValPIS_nfts = 0
                  itemTotalServico.ValCOFINS_nfts = 0
                  itemTotalServico.ValCSSL_nfts = 0
                  itemTotalServico.PorcPIS_nfts = 0
                  itemTotalServico.PorcCOFINS_nfts = 0
                  itemTotalServico.PorcCSSL_nfts = 0
                  itemTotalServico.DeduzirNfPIS_nfts = False
                  itemTotalServico.DeduzirNfCOFINS_nfts = False
                  itemTotalServico.DeduzirNfCSSL_nfts = False
               End If
            Else
               ' Outside the all-three CSRF case, each tax that came out as 0 also gets a zero
               ' rate, so no rate is shown for a tax that is not charged.
               If itemTotalServico.ValPIS_nfts = 0 Then
                  itemTotalServico.PorcPIS_nfts = 0
               End If
               If itemTotalServico.ValCOFINS_nfts = 0 Then
                  itemTotalServico.PorcCOFINS_nfts = 0
               End If
               If itemTotalServico.ValCSSL_nfts = 0 Then
                  itemTotalServico.PorcCSSL_nfts = 0
               End If
            End If

            ' ISS, IRRF and INSS get the same rule in every case: a zero value means a zero rate.
            If itemTotalServico.ValISS_nfts = 0 Then
               itemTotalServico.PorcISS_nfts = 0
            End If
            If itemTotalServico.ValIRRF_nfts = 0 Then
               itemTotalServico.PorcIRRF_nfts = 0
            End If
            If itemTotalServico.ValINSS_nfts = 0 Then
               itemTotalServico.PorcINSS_nfts = 0
            End If

            '#30385
            Dim _reformaTributariaBLL As New GerReformaTributaria
            ' Inputs for the CBS/IBS calculation. Only services, discount, ISS and the deductible
            ' PIS/COFINS are filled; product, freight, insurance, ICMS and the other amounts are 0
            ' for a service note.
            Dim _dadosReforma As New GerReformaTributaria.DadosCalculoReformaTributariaDTO

            With _dadosReforma
               .TotalProdutos = 0
               .TotalServicos = Dbl(itemTotalServico.ValTotServ_nfts)
               .ValorFrete = 0
               .ValorSeguro = 0
               .DespesasAcessorias = 0
               .ValorDesconto = Dbl(itemTotalServico.ValDesconto_nfts)
               ' PIS and COFINS enter the reform base only when their deduct flag is set. After a
               ' CSRF zeroing, both flags are False and both values are 0.
               .ValorPIS = If(itemTotalServico.DeduzirNfPIS_nfts, Dbl(itemTotalServico.ValPIS_nfts), 0)
               .ValorCOFINS = If(itemTotalServico.DeduzirNfCOFINS_nfts, Dbl(itemTotalServico.ValCOFINS_nfts), 0)
               .ValorICMS = 0
               .ValorICMSDifal = 0
               .ValorISS = Dbl(itemTotalServico.ValISS_nfts)

               ' Rates are looked up only when the tax classification requires taxation. They are
               ' found by the note date formatted as dd/MM/yyyy, using the company's UF for the
               ' state IBS and its CodigoCidade for the municipal IBS. Otherwise all three rates
               ' stay 0.
               If _reformaTributariaBLL.ConsultarExigeTributacaoPorClassTrib(ImpostosCodigoServicoFiscal.NumClassTrib_csf) Then
                  .AliquotaCBS = _
                  _reformaTributariaBLL.RetornaAliquotaCBSPorDataNF(DTONFSaida.infoNotasFiscais.DataSaiEnt_nf.ToString("dd/MM/yyyy"))
                  .AliquotaIBSUF = _
                  _reformaTributariaBLL.RetornaAliquotaIBSEstadualPorDataNF(DTONFSaida.infoNotasFiscais.DataSaiEnt_nf.ToString("dd/MM/yyyy"), _
                                                                            Rst.Fields("UF").Value.ToString)
                  .AliquotaIBSMunicipio = _
                  _reformaTributariaBLL.RetornaAliquotaIBSMunicipalPorDataNF(DTONFSaida.infoNotasFiscais.DataSaiEnt_nf.ToString("dd/MM/yyyy"), _
                                                                             Rst.Fields("CodigoCidade").Value.ToString)
               Else
                  .AliquotaCBS = 0
                  .AliquotaIBSUF = 0
                  .AliquotaIBSMunicipio = 0
               End If

               .PercentualReducaoCBS = _
               Dbl(ImpostosCodigoServicoFiscal.PorcentReducaoCBS_csf)
               .PercentualReducaoIBS = _
               Dbl(ImpostosCodigoServicoFiscal.PorcentReducaoIBS_csf)
               .NumClassTrib = ImpostosCodigoServicoFiscal.NumClassTrib_csf
            End With

            ' Nominal rates and reductions are copied from the input DTO, while the base,
            ' effective rates and values come from the calculation result.
            With _reformaTributariaBLL.CalcularBaseEImpostosReformaTributaria(_dadosReforma)
               itemTotalServico.ValBaseCBSIBS_nfts = .BaseCalculo
               itemTotalServico.PorcentReducaoCBS_nfts = _dadosReforma.PercentualReducaoCBS
               itemTotalServico.PorcentReducaoIBS_nfts = _dadosReforma.PercentualReducaoIBS
               itemTotalServico.PorcCBS_nfts = _dadosReforma.AliquotaCBS
               itemTotalServico.PorcIBSUF_nfts = _dadosReforma.AliquotaIBSUF
               itemTotalServico.PorcIBSMunicipio_nfts = _dadosReforma.AliquotaIBSMunicipio
               itemTotalServico.PorcCBSEfetiva_nfts = .AliquotaCBSEfetiva
               itemTotalServico.PorcIBSUFEfetiva_nfts = .AliquotaIBSUFEfetiva
               itemTotalServico.PorcIBSMunicipioEfetiva_nfts = .AliquotaIBSMunicipioEfetiva
               itemTotalServico.ValCBS_nfts = .ValorCBS
               itemTotalServico.ValIBSUF_nfts = .ValorIBSUF
               itemTotalServico.ValIBSMunicipio_nfts = .ValorIBSMunicipio
            End With

            ' Copies the service code, the Ttsr code and the municipal taxation code from the
            ' configuration onto the note header and NFSe data.
            DTONFSaida.infoNotasFiscais.CodFisc_nf = ImpostosCodigoServicoFiscal.CodServico_csfp
            DTONFSaida.infoNotasFiscais.CodigoTtsr_nf = ImpostosCodigoServicoFiscal.CodigoTtsr_csf
            DTONFSaida.infoNotaFiscalServElet.CodTributacaoMunicipio_nfse = ImpostosCodigoServicoFiscal.CodTributacaoMunicipio_csfp

            ' The stored regime is not the configured code but its position in the municipality's
            ' list, found by the company's CodIBGE. An unmatched code stores "".
            DTONFSaida.infoNotaFiscalServElet.RegimeEspecialTributacao_nfse = RetornarValorDeParaRegimeTributario(ImpostosCodigoServicoFiscal.RegimeEspecialTributacao_csfp, _
                                                                                                                  CStr(Rst.Fields("CodIBGE").Value & ""), _
                                                                                                                  CType(DTONFSaida.infoNotaFiscalServElet.AmbienteEmissao_nfse, AmbienteEmissaoNFSe))

            ' Natureza da operação is stored the same way. Here the national flag is True only
            ' when AmbienteEmissao_nfse equals 1, whereas the regime mapping casts that field to
            ' AmbienteEmissaoNFSe and compares it with Nacional.
            DTONFSaida.infoNotaFiscalServElet.NaturezaOperacao_nfse = RetornarValorDeParaNaturezaOperacao(ImpostosCodigoServicoFiscal.NaturezaOperacao_csfp, _
                                                                                                          CStr(Rst.Fields("CodIBGE").Value & ""), _
                                                                                                          DTONFSaida.infoNotaFiscalServElet.AmbienteEmissao_nfse = 1)
         End If
      Catch ex As Exception
         ' A bare Throw rethrows with the original stack trace, so callers see where the failure
         ' happened.
         Throw
      End Try
   End Sub

   ''' <summary>
   ''' Returns price × quantity rounded to 2 places. Example: 2.5 × 4.00 gives 10.00. Valor starts
   ''' at 0, so the addition only returns the rounded product.
   ''' </summary>
   Public Function NFCalcularValoresItemServico(ByVal qtdeItem As Double, ByVal PrecoItem As Double) As Double
      Try
         Dim Valor As Double
         Valor = Valor + ArredN((PrecoItem * qtdeItem), 2)
         Return Valor
      Catch ex As Exception
         Throw
      End Try
   End Function

   ''' <summary>
   ''' The percent arrives on a 0–100 scale and is divided by 100 before use. A negative net amount
   ''' (exempt total plus discount above the service total) yields a negative base.
   ''' </summary>
   Public Function NFCalcularValorBaseServico(ByVal porcentBase As Double, _
                                              ByVal valDescServ As Double, _
                                              ByVal totalNaoCalc As Double, _
                                              ByVal totalServico As Double) As Double
      Try
         porcentBase = porcentBase / 100
         Return Talledex.UAU.Comp.MetodosGerais.ArredN(porcentBase * (totalServico - totalNaoCalc - valDescServ), 2)
      Catch ex As Exception
         Throw
      End Try
   End Function

   ''' <summary>
   ''' Maps a naturezaOperacao code to its 1-based position in the municipality's list and returns
   ''' it as text. Example: a match on the third item returns "3", and no match returns "".
   ''' </summary>
   Public Function RetornarValorDeParaNaturezaOperacao(ByVal naturezaOperacao As String, _
                                                       ByVal codigoIbgeMunicipio As String, _
                                                       Optional ByVal ambienteEmissaoNacional As Boolean = False) As String
      Dim lstDePara As Vb6MultiValores
      Dim serNFSe As New Talledex.UAU.Fiscal.NFSe.NFSeTalledex
      Dim valorDePara As String = ""

      Try
         serNFSe.AmbienteNacionalNFSe = ambienteEmissaoNacional
         ' The IBGE code comes as a string and is converted through Dbl and then CInt. The date
         ' and filter arguments are passed empty.
         lstDePara = serNFSe.CarregarNaturezaOperacaoNotaFiscal(CInt(Dbl(codigoIbgeMunicipio)), Date.MinValue, "")

         If lstDePara.ItemCount > 0 Then
            For i As Integer = 1 To lstDePara.ItemCount
               ' SeparaCodigo extracts each item's code for comparison with naturezaOperacao. The
               ' first match wins, so a duplicate code later in the list is never reached.
               If SeparaCodigo(lstDePara.RetornaItem(i - 1), "") = naturezaOperacao Then
                  valorDePara = i
                  Return valorDePara
               End If
            Next
         End If

         Return valorDePara

      Catch ex As Exception
         Throw
      End Try
   End Function

   ''' <summary>
   ''' Same de-para as natureza da operação, but the numbering depends on the environment: 0-based
   ''' for the national environment, 1-based for every other one. Example: a match on the first item
   ''' returns "0" when national and "1" otherwise.
   ''' </summary>
   Public Function RetornarValorDeParaRegimeTributario(ByVal regimeTributario As String, _
                                                       ByVal codigoIbgeMunicipio As String, _
                                                       ByVal ambienteEmissao As AmbienteEmissaoNFSe) As String
      Dim lstDePara As Vb6MultiValores
      Dim serNFSe As New Talledex.UAU.Fiscal.NFSe.NFSeTalledex
      Dim valorDePara As String = ""

      Try
         ' The comparison is evaluated first and its Boolean result is assigned, so the service
         ' loads the national list only for AmbienteEmissaoNFSe.Nacional.
         serNFSe.AmbienteNacionalNFSe = ambienteEmissao = AmbienteEmissaoNFSe.Nacional
         lstDePara = serNFSe.CarregarRegimeTributacaoNotaFiscal(CInt(Dbl(codigoIbgeMunicipio)))

         If lstDePara.ItemCount > 0 Then
            ' The position is assigned to a String, so the returned text is the loop index, and
            ' its base must match what the NFSe side expects for that environment.
            If ambienteEmissao = AmbienteEmissaoNFSe.Nacional Then
               For i As Integer = 0 To lstDePara.ItemCount - 1
                  If SeparaCodigo(lstDePara.RetornaItem(i), "") = regimeTributario Then
                     valorDePara = i
                     Return valorDePara
                  End If
               Next

            Else
               For i As Integer = 1 To lstDePara.ItemCount
                  If SeparaCodigo(lstDePara.RetornaItem(i - 1), "") = regimeTributario Then
                     valorDePara = i
                     Return valorDePara
                  End If
               Next
            End If
         End If

         Return valorDePara

      Catch ex As Exception
         Throw
      End Try
   End Function

   ''' <summary>
   ''' Each tax type reads its own per-company key (WValorMin plus the tax name). Any other tax type
   ''' falls through the Select and returns 0. CShort raises an overflow when empresa exceeds the
   ''' Short range.
   ''' </summary>
   Public Function NFPreencherValorMinimoDosImpostos(ByVal empresa As Integer, _
                                                     ByVal tipoImposto As Byte) As Double
      Dim valImposto As Double = 0
      Dim config As New GerConfiguracoesUAU
      Select Case tipoImposto
         Case TiposDeImpostoNotaFiscal.ISS
            valImposto = Dbl(config.ConsultaConfigEmpresa(CShort(empresa), "WValorMinISS", ""))
         Case TiposDeImpostoNotaFiscal.IRRF
            valImposto = Dbl(config.ConsultaConfigEmpresa(CShort(empresa), "WValorMinIRRF", ""))
         Case TiposDeImpostoNotaFiscal.PIS
            valImposto = Dbl(config.ConsultaConfigEmpresa(CShort(empresa), "WValorMinPIS", ""))
         Case TiposDeImpostoNotaFiscal.COFINS
            valImposto = Dbl(config.ConsultaConfigEmpresa(CShort(empresa), "WValorMinCOFINS", ""))
         Case TiposDeImpostoNotaFiscal.CSLL
            valImposto = Dbl(config.ConsultaConfigEmpresa(CShort(empresa), "WValorMinCSLL", ""))
         Case TiposDeImpostoNotaFiscal.INSS
            valImposto = Dbl(config.ConsultaConfigEmpresa(CShort(empresa), "WValorMinINSS", ""))
         Case TiposDeImpostoNotaFiscal.CSRF
            valImposto = Dbl(config.ConsultaConfigEmpresa(CShort(empresa), "WValorMinCSRF", ""))
      End Select
      Return valImposto
   End Function

   ''' <summary>
   ''' The ByRef totals are added to, not reset, so the caller must pass zeroed variables or the
   ''' sums include earlier values. Every item field is parsed with Double.Parse, which throws on
   ''' non-numeric text.
   ''' </summary>
   Public Sub CalcularValoresTotais(ByRef DTONFSaida As DTONotaFiscalSaida, _
                                    ByRef totServico As Double, ByRef valBasePis As Double, _
                                    ByRef valPis As Double, ByRef valBaseCofins As Double, _
                                    ByRef valCofins As Double, ByRef totNaoCalc As Double)
      Dim item As New ItensNotaFiscalInfoExt
      Dim i As Integer
      Try
         ' Items are read by 0-based index up to TotalItensServico − 1. With zero items the loop
         ' does not run and the totals stay as passed.
         For i = 0 To DTONFSaida.TotalItensServico - 1
            item = DTONFSaida.RetornarListaItensServico(i)
            totServico = totServico + Double.Parse(item.ValTotServ_inf)
            valBasePis = valBasePis + Double.Parse(item.ValBasePisDebito_inf)
            valPis = valPis + Double.Parse(item.ValPisDebito_inf)
            valBaseCofins = valBaseCofins + Double.Parse(item.ValBaseCofinsDebito_inf)
            valCofins = valCofins + Double.Parse(item.ValCofinsDebito_inf)

            ' Items whose CalcImposto_inf is 0 add their service total to totNaoCalc as well as to
            ' totServico. Example: items of 300 (calculated) and 200 (not calculated) give
            ' totServico 500 and totNaoCalc 200.
            If item.CalcImposto_inf = 0 Then
               totNaoCalc = totNaoCalc + Double.Parse(item.ValTotServ_inf)
            End If
         Next
      Catch ex As Exception
         Throw
      End Try
   End Sub

   ''' <summary>
   ''' Delegates to NotaFiscalEnd. The defaults -1, -1 and "" are passed through unchanged, and how
   ''' they filter is decided inside MontaConsultaEnderecoNFSaida.
   ''' </summary>
   Public Function CarregarEnderecoNotaFiscalSaida(ByVal bytTipoEnd As Byte, _
                                                   Optional ByVal lngEmpresa As Integer = -1, _
                                                   Optional ByVal lngNumNF As Integer = -1, _
                                                   Optional ByVal strEmpresasEscr As String = "") As UAUADODB.Recordset
      Dim x As New NotaFiscalEnd

      Try
         Return x.MontaConsultaEnderecoNFSaida(bytTipoEnd, _
                                               lngEmpresa, _
                                               lngNumNF, _
                                               strEmpresasEscr)

      Catch ex As Exception
         Throw
      End Try
   End Function

#End Region 'Métodos Privados

End Class
