' Reshapes a sale's commission installment rows around the "distribution" case, meaning rows
' released at Entrada with sale installment number 0 and a non-empty TipoPar_cop.
' AgruparDistribuicaoComissao collapses distribution rows that share every other carried field
' into one row holding the summed PorcentParcCom_cop. NovasParcComisComDistribParcelamento goes
' the other way and splits each distribution row evenly over the sale installments of the same
' TipoPar. Rows outside the distribution case are kept in the result of both functions. Shares are
' held at six decimal places in both directions.
Imports System.Data.Common
Imports Talledex.UAU.ADO
Imports Talledex.UAU.Comp.GerSessaoComputador
Imports Talledex.UAU.ADO.Interface
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Recebimentos.Enumeradores
Imports Talledex.UAU.Vendas.Gerenciadores.TableAdapters
Imports Talledex.UAU.Vendas.Persistencias
Imports Talledex.UAU.Vendas.DTOs.Comissao
Imports Talledex.UAU.Vendas.DTOs.Log
Imports Talledex.UAU.Vendas.Persistencias.Queries
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Injector
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.Reports.Services.Interfaces
Imports Talledex.UAU.Vendas.Enum.Comissao
Imports Talledex.UAU.DAL.Interfaces.Financeiro.Recebimento
Imports Talledex.UAU.DAL.Interfaces.Vendas
Imports Talledex.UAU.Vendas.Enum.Parcelas
Imports Talledex.UAU.CalculoParcelas
Imports Talledex.UAU.VendasProxy.Servicos
Imports Talledex.UAU.DAL.Interfaces.Vendas.Comissao
Imports Talledex.UAU.DAL.Interfaces
Imports Talledex.UAU.Vendas.Servicos
Imports Talledex.UAU.Vendas.Servicos.Interfaces
Imports Talledex.UAU.CalculoParcelas.DTO
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports Talledex.UAU.Helpers.String
Imports Talledex.UAU.Vendas.Gerenciadores.Extensions
Imports Talledex.UAU.DAL.Dictionary

Namespace Gerenciadores

    Partial Public Class GerComissoes
        Implements IDisposable

        ''' <summary>
        ''' Returns the non-distribution rows sorted by NumParcel_cop, followed by the merged
        ''' distribution rows in the order their groups first appear. The merged rows are new
        ''' objects that carry only the properties named in the grouping key plus the summed share.
        ''' </summary>
        Private Function AgruparDistribuicaoComissao(parcelas As List(Of DTOComissaoParcelamento)) As List(Of DTOComissaoParcelamento)

            ' Receives the distribution rows grouped on every copied field except
            ' PorcentParcCom_cop, which is summed and rounded to six decimals. For example, two
            ' rows identical apart from shares 3.333333 and 3.333334 become one row with 6.666667.
            Dim dist As List(Of DTOComissaoParcelamento) = New List(Of DTOComissaoParcelamento)
            Dim resul As List(Of DTOComissaoParcelamento) = New List(Of DTOComissaoParcelamento)

            Try

                'SE FOR DISTRIBUIÇÃO : FORMA DE LIBERAÇÃO = ENTRADA, O NUMERO DA PARCELA DA VENDA DEVE SER ZERO
                'E O TIPO DE PARCELAMENTO NÃO DEVE SER VAZIO

                dist = parcelas.Where(Function(x) x.FormaLiberacao_cop = enm_FormaDaLiberacao.Entrada _
                                                  AndAlso x.NumParcelaVenda_cop = 0 _
                                                  AndAlso x.TipoPar_cop <> String.Empty) _
                                                  .GroupBy(Function(c) New With {Key .FormaLiberacao_cop = c.FormaLiberacao_cop, Key .TipoPar_cop = c.TipoPar_cop,
                                                                                 Key .PorcentParcCom_cop = c.PorcentParcCom_cop, Key .CodCargo_cop = c.CodCargo_cop,
                                                                                 Key .CodHrq_cop = c.CodHrq_cop, Key .CodPrimeiroIntegrante_cop = c.CodPrimeiroIntegrante_cop,
                                                                                 Key .CodStatusEscritura_cop = c.CodStatusEscritura_cop, Key .NumCom_cop = c.NumCom_cop,
                                                                                 Key .NumParcelaVenda_cop = c.NumParcelaVenda_cop, Key .NumParcel_cop = c.NumParcel_cop,
                                                                                 Key .PorcentRec_cop = c.PorcentRec_cop, Key .ParcelamentoAut_cop = c.ParcelamentoAut_cop,
                                                                                Key .TotalComissao = c.TotalComissao}) _
                                                  .Select(Function(cg) New DTOComissaoParcelamento With {
                                                          .FormaLiberacao_cop = cg.Key.FormaLiberacao_cop,
                                                          .TipoPar_cop = cg.Key.TipoPar_cop,
                                                          .PorcentParcCom_cop = Math.Round(cg.Sum(Function(s) s.PorcentParcCom_cop), 6),
                                                          .CodCargo_cop = cg.Key.CodCargo_cop,
                                                          .CodHrq_cop = cg.Key.CodHrq_cop,
                                                          .CodPrimeiroIntegrante_cop = cg.Key.CodPrimeiroIntegrante_cop,
                                                          .CodStatusEscritura_cop = cg.Key.CodStatusEscritura_cop,
                                                          .NumCom_cop = cg.Key.NumCom_cop,
                                                          .NumParcelaVenda_cop = cg.Key.NumParcelaVenda_cop,
                                                          .NumParcel_cop = cg.Key.NumParcel_cop,
                                                          .PorcentRec_cop = cg.Key.PorcentRec_cop,
                                                          .ParcelamentoAut_cop = cg.Key.ParcelamentoAut_cop,
                                                          .TotalComissao = cg.Key.TotalComissao
                                                   }).ToList()

                ' This filter is the exact complement of the distribution filter, so every input
                ' row lands in exactly one of the two lists. A TipoPar_cop of Nothing compares
                ' equal to String.Empty in Visual Basic, so such a row counts as non-distribution
                ' here too.
                resul = parcelas.Where(Function(x) x.FormaLiberacao_cop = enm_FormaDaLiberacao.Entrada AndAlso x.NumParcelaVenda_cop <> 0 _
                                    OrElse (x.FormaLiberacao_cop = enm_FormaDaLiberacao.Entrada AndAlso x.NumParcelaVenda_cop = 0 AndAlso x.TipoPar_cop = String.Empty) _
                                    OrElse x.FormaLiberacao_cop <> enm_FormaDaLiberacao.Entrada).OrderBy(Function(x) x.NumParcel_cop).ToList()

                ' Distribution rows are appended after the sorted ones, so they are not
                ' interleaved by NumParcel_cop.
                resul.AddRange(dist)

                AgruparDistribuicaoComissao = resul

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Expands each distribution row into one row per sale installment whose TipoPar_avp equals
        ''' its TipoPar_cop, splitting the row's PorcentParcCom_cop evenly between them.
        ''' Non-distribution rows are added to the result as the same objects, in their input order.
        ''' </summary>
        Private Function NovasParcComisComDistribParcelamento(parcelasDist As List(Of DTOComissaoParcelamento), parcelamentoVenda As List(Of DTOAssistenteVendaParcela)) As List(Of DTOComissaoParcelamento)

            Dim dtoComisParcel As DTOComissaoParcelamento
            Dim listaParcelas As List(Of DTOAssistenteVendaParcela)
            Dim valParcel As Double
            Dim valParcelas As Double

            Dim resultado As List(Of DTOComissaoParcelamento) = New List(Of DTOComissaoParcelamento)

            Try

                For Each parcel As DTOComissaoParcelamento In parcelasDist

                    If parcel.FormaLiberacao_cop = enm_FormaDaLiberacao.Entrada Then
                        If parcel.NumParcelaVenda_cop = 0 Then
                            If parcel.TipoPar_cop <> "" Then

                                ' Running remainder that starts at the full share and loses each
                                ' rounded piece, so whatever is left after the loop is the
                                ' rounding error.
                                valParcelas = parcel.PorcentParcCom_cop

                                ' Matching is on TipoPar only, so every sale installment of that
                                ' type receives a piece, whatever its own number.
                                listaParcelas = parcelamentoVenda.Where(Function(pv) pv.TipoPar_avp = parcel.TipoPar_cop).ToList()

                                ' The even share is rounded to six decimals; for a share of 10
                                ' split over 3 installments, each piece is 3.333333.
                                valParcel = Math.Round(parcel.PorcentParcCom_cop / listaParcelas.Count, 6)

                                ' After the loop, the last row added absorbs the remainder. With
                                ' 10 over 3, the remainder is 10 − 9.999999 = 0.000001, so the
                                ' last piece becomes 3.333334 and the pieces sum back to 10.
                                If listaParcelas IsNot Nothing AndAlso listaParcelas.Count <> 0 Then
                                    For Each lista In listaParcelas

                                        ' Each new row copies the source's fields, including
                                        ' NumParcel_cop and NumParcelaVenda_cop (still 0), so the
                                        ' generated rows differ only in their share.
                                        dtoComisParcel = New DTOComissaoParcelamento
                                        dtoComisParcel.PorcentParcCom_cop = valParcel
                                        dtoComisParcel.NumCom_cop = parcel.NumCom_cop
                                        dtoComisParcel.NumParcelaVenda_cop = parcel.NumParcelaVenda_cop
                                        dtoComisParcel.NumParcel_cop = parcel.NumParcel_cop
                                        dtoComisParcel.PorcentRec_cop = parcel.PorcentRec_cop
                                        dtoComisParcel.TipoPar_cop = parcel.TipoPar_cop
                                        dtoComisParcel.CodCargo_cop = parcel.CodCargo_cop
                                        dtoComisParcel.CodHrq_cop = parcel.CodHrq_cop
                                        dtoComisParcel.CodPrimeiroIntegrante_cop = parcel.CodPrimeiroIntegrante_cop
                                        dtoComisParcel.CodStatusEscritura_cop = parcel.CodStatusEscritura_cop
                                        dtoComisParcel.FormaLiberacao_cop = parcel.FormaLiberacao_cop
                                        dtoComisParcel.ParcelamentoAut_cop = parcel.ParcelamentoAut_cop
                                        dtoComisParcel.TotalComissao = parcel.TotalComissao
                                        resultado.Add(dtoComisParcel)

                                        valParcelas -= dtoComisParcel.PorcentParcCom_cop

                                    Next

                                    ' Coloca o resto da soma dos itens na última parcela, para que nunca seja deixado resto significativo de fora.
                                    resultado(resultado.Count - 1).PorcentParcCom_cop = MetodosGerais.ArredN(resultado(resultado.Count - 1).PorcentParcCom_cop + valParcelas, 6)
                                End If

                                ' Skips the final Add, so the distribution row is replaced by its
                                ' pieces rather than kept alongside them.
                                Continue For
                            End If
                        End If
                    End If

                    ' Rows that are not distributions pass through unchanged: another release
                    ' form, a nonzero sale installment number, or an empty TipoPar_cop.
                    resultado.Add(parcel)

                Next

                NovasParcComisComDistribParcelamento = resultado

            Catch ex As Exception
                Throw
            End Try

        End Function

    End Class

End Namespace
