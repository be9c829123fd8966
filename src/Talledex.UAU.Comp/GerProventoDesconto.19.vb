' Maps a payroll event category to the list of event codes in it, reading each code from the
' Codigo of a member on an EnProventoDesconto instance. The single function,
' ObterListaEventosFixos, is one large Select Case. Most branches build a literal list. A few
' build composite lists by calling the function again for other categories and then appending,
' removing or concatenating codes. The optional adicionarRubrica937 flag changes the output of
' only three branches directly, and reaches other categories only through recursive calls that
' forward it. Option Strict Off lets a bare integer be placed in one of the string lists.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports UAU.Interfaces.Infra.Enums
Imports UAU.Utils.Excel
Imports Talledex.UAU.Seguranca.Senior.Entidades
Imports Talledex.UAU.Comp.GerCalculoMes
Imports UAU.Comp.Contratos
Imports UAU.DocumentosDigitais.Enums
Imports UAU.TeldeLin.Entidades

Partial Public Class GerProventoDesconto
    Implements IDisposable

    ''' <summary>
    ''' Returns a list created during this call, so a caller can add to it or remove from it without
    ''' affecting later calls. The composite branches rely on this when they change the results of
    ''' their own recursive calls. Codes keep the order of the initializers. Duplicates are kept,
    ''' because List(Of String) does no deduplication. A category with no branch goes to Case Else
    ''' rather than throwing.
    ''' </summary>
    Public Function ObterListaEventosFixos(tipoEvento As EnProventoDesconto.ENUM_TIPOEVENTO,
                                           Optional ByVal adicionarRubrica937 As Boolean = False) As List(Of String)
        ' Each call creates its own EnProventoDesconto, and so does every recursive call.
        ' Composite branches therefore read their codes from several separate instances, one per
        ' call level.
        Dim oEventos As New EnProventoDesconto

        ' An exception raised while a list is being built, for example by a member of oEventos, is
        ' caught and thrown again to the caller, so no partial list is ever returned.
        Try
            ' Inside this With block a leading dot refers to oEventos. So ".X.Codigo" means
            ' oEventos.X.Codigo, and the Codigo string of each member is what ends up in the list.
            With oEventos
                ' Every branch ends in a Return, including Case Else. There is no fall-through
                ' between Case blocks, and nothing after End Select is reached.
                Select Case tipoEvento
                    ' These 16 codes match the FeriasFolha branch further down, name for name and
                    ' in order. MovimentacaoFerias and FeriasDecTercNaRescisao begin with the same
                    ' 16 and then extend them. Each list is written out separately, so editing one
                    ' of them leaves the others unchanged.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.Ferias
                        Return New List(Of String) From {
                            .DevolucaoAdiantamentoFerias.Codigo,
                            .PrimeiraParcela13Sal.Codigo,
                            .MediaSobreFerias.Codigo,
                            .Abono5DiasFolha.Codigo,
                            .AdicionalTercoFeriasFolha.Codigo,
                            .AbonoPecuniarioFolha.Codigo,
                            .DescontoRemuneracaoFeriasFolha.Codigo,
                            .RemuneracaoFeriasFolha.Codigo,
                            .EmprestimoFeriasFolha.Codigo,
                            .DevolucaoEmprestimoFeriasFolha.Codigo,
                            .ArredondamentoFeriasFolha.Codigo,
                            .GratificacaoAdicFeriasFolha.Codigo,
                            .LicencaRemuneradaFolha.Codigo,
                            .InssFeriasFolha.Codigo,
                            .AdicTercoAbonoFeriasFolha.Codigo,
                            .IrrfFeriasFolha.Codigo
                        }
                    ' Joins the two single-code branches that follow: the Folha pension code
                    ' first, then the plain vacation pension code. FeriasDecTercNaRescisao repeats
                    ' this pair in the same order.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.FeriasPensao
                        Return New List(Of String) From {
                            .PensaoAlimenticiaFeriasFolha.Codigo,
                            .PensaoAlimenticiaFerias.Codigo
                        }
                    ' One-element list holding only the Folha half of FeriasPensao.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.FeriasPensaoEventoFolha
                        Return New List(Of String) From {
                            .PensaoAlimenticiaFeriasFolha.Codigo
                        }
                    ' One-element list holding only the non-Folha half of FeriasPensao.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.FeriasPensaoEventoFerias
                        Return New List(Of String) From {
                            .PensaoAlimenticiaFerias.Codigo
                        }

                    ' Four codes: the plain and Folha forms of double vacation pay and of its
                    ' one-third addition. The rescission forms of the same two amounts are in the
                    ' next branch.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.FeriasDobro
                        Return New List(Of String) From {
                            .FeriasDobro.Codigo,
                            .AdicTercoFeriasDobro.Codigo,
                            .FeriasDobroFolha.Codigo,
                            .AdicTercoFeriasDobroFolha.Codigo
                        }
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.FeriasDobroRescisao
                        Return New List(Of String) From {
                            .FeriasDobroRescisao.Codigo,
                            .AdicTercoFeriasDobroRescisao.Codigo
                        }
                    ' Single code. INSS_Automatico and Rescisao_INSS also include
                    ' DiferencaINSSEOuAntecipFerias, so a change here does not carry over to those
                    ' lists.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.FeriasDifINSS
                        Return New List(Of String) From {
                            .DiferencaINSSEOuAntecipFerias.Codigo
                        }
                    ' Returns twelve codes without the flag and thirteen with it.
                    ' MovimentacaoFeriasDif and FeriasPensaoDecTerceiro reuse this list through
                    ' recursive calls and forward the flag, so the optional code also reaches
                    ' their results.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.FeriasDif
                        Dim listFerias As List(Of String) = New List(Of String) From {
                            .DifRemuneracaoFerias.Codigo,
                            .DifAdiconalTercoFerias.Codigo,
                            .DifInssFerias.Codigo,
                            .DifMediaSobreFerias.Codigo,
                            .DifAbonoPecuniario.Codigo,
                            .DifAdicionalTercoSobreAbonoFerias.Codigo,
                            .DifAbono5Dias.Codigo,
                            .DifLicencaRemunerada.Codigo,
                            .DifDevolucaoAdiantamentoFerias.Codigo,
                            .DifDescontoRemuneracaoFerias.Codigo,
                            .DifPensaoAlimenticiaFerias.Codigo,
                            .DifIrrfFerias.Codigo
                        }

                        'SE OPTAR POR ADICIONAR A RUBRICA 937 DE FERIAS, ACRESCENTA O CÓDIGO NA LISTA
                        If adicionarRubrica937 Then
                            ' Appended last, after DifIrrfFerias. Here the flag adds the Folha
                            ' form InssFeriasFolha. NaoProcEveFerias adds InssFerias instead, so
                            ' the same flag adds a different code depending on the category.
                            listFerias.Add(.InssFeriasFolha.Codigo)
                        End If

                        ' With the flag this list has 13 entries: the 12 Dif codes, then
                        ' InssFeriasFolha.
                        Return listFerias
                    ' Plain and Folha forms of vacation INSS. The Folha form also appears in
                    ' Ferias, FeriasFolha, MovimentacaoFerias and several other lists, and it is
                    ' the code the flag adds to FeriasDif.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.FeriasINSS
                        Return New List(Of String) From {
                            .InssFerias.Codigo,
                            .InssFeriasFolha.Codigo
                        }
                    ' Plain and Folha forms of paid leave. The Ferias list contains only the Folha
                    ' form.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.LicencaFerias
                        Return New List(Of String) From {
                            .LicencaRemunerada.Codigo,
                            .LicencaRemuneradaFolha.Codigo
                        }

                    ' Eight rescission vacation codes. RateioFeriasRescisao holds the same eight
                    ' plus InssFeriasRescisao, FeriasAvisoPrevioIndenizado and IrrfFeriasRescisao,
                    ' placed in a different order.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.FeriasRescisao
                        Return New List(Of String) From {
                            .AdicionalTercoFeriasRescisao.Codigo,
                            .FeriasIndenizadasRescisao.Codigo,
                            .FeriasProporcionaisRescisao.Codigo,
                            .AdicionalTercoFeriasIndenizadasRescisao.Codigo,
                            .FeriasMensalistaRescisaoInformado.Codigo,
                            .FeriasHoristaRescisaoInformado.Codigo,
                            .AbonoFeriasRescisaoInformado.Codigo,
                            .AdicionalTercoFeriasRescisaoInformado.Codigo
                        }
                    ' Returns two codes without the flag and three with it.
                    ' DevolucaoAdiantamentoFerias also appears in Ferias and its derived lists.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.NaoProcEveFerias
                        Dim listFerias As List(Of String) = New List(Of String) From {
                            .GozoFeriasLicenca.Codigo,
                            .DevolucaoAdiantamentoFerias.Codigo
                        }
                        'SE OPTAR POR ADICIONAR A RUBRICA 937 DE FERIAS, ACRESCENTA O CÓDIGO NA LISTA
                        If adicionarRubrica937 Then
                            ' Adds the non-Folha InssFerias, unlike FeriasDif and
                            ' FeriasDifGozoLicenca, which add InssFeriasFolha under the same flag.
                            listFerias.Add(.InssFerias.Codigo)
                        End If

                        Return listFerias
                    ' Three 13th-salary installment codes. FeriasPensaoDecTerceiro appends this
                    ' list after Ferias, so PrimeiraParcela13Sal appears twice in that result.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.DecTerc
                        Return New List(Of String) From {
                            .PrimeiraParcela13Sal.Codigo,
                            .DecTercSalario.Codigo,
                            .TerceiraParcela13Sal.Codigo
                        }
                    ' These 13 codes are written out again, in the same order, inside
                    ' FeriasDecTercComRateioNaRescisao instead of being fetched by a recursive
                    ' call. A change here has to be repeated there to keep the two lists in step.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.RateioDecTercRescisao
                        Return New List(Of String) From {
                            .MediaDsrTerco13SalProporcional.Codigo,
                            .Media13SalProporcional.Codigo,
                            .MediaDsrTerco13SalIndenizado.Codigo,
                            .Media13SalIndenizado.Codigo,
                            .DecTercSalarioRescisao.Codigo,
                            .IndenizacaoArt477.Codigo,
                            .DecTercSalarioIndenizacaoRescisao.Codigo,
                            .InssSobreDecTercSalarioRescisao.Codigo,
                            .Irrf13Sal.Codigo,
                            .DecTercSalarioLicencaMaternidade.Codigo,
                            .DecTercSalarioLicencas.Codigo,
                            .DevolucaoDecTercSalarioLicencas.Codigo,
                            .DevolucaoAdiantamentoDecTercSalarioRescisao.Codigo
                        }

                    ' Eleven codes: the eight from FeriasRescisao with InssFeriasRescisao placed
                    ' fourth, FeriasAvisoPrevioIndenizado placed sixth, and IrrfFeriasRescisao
                    ' placed last.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.RateioFeriasRescisao
                        Return New List(Of String) From {
                            .AdicionalTercoFeriasRescisao.Codigo,
                            .FeriasIndenizadasRescisao.Codigo,
                            .FeriasProporcionaisRescisao.Codigo,
                            .InssFeriasRescisao.Codigo,
                            .AdicionalTercoFeriasIndenizadasRescisao.Codigo,
                            .FeriasAvisoPrevioIndenizado.Codigo,
                            .FeriasMensalistaRescisaoInformado.Codigo,
                            .FeriasHoristaRescisaoInformado.Codigo,
                            .AbonoFeriasRescisaoInformado.Codigo,
                            .AdicionalTercoFeriasRescisaoInformado.Codigo,
                            .IrrfFeriasRescisao.Codigo
                        }

                    ' Eleven codes, and the first block of the VerbasRescisao concatenation. It
                    ' includes the Folha-form AdicionalTercoFeriasFolha alongside the rescission
                    ' and previous-rescission forms.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.Rescisao_FeriasIndenizadas
                        Return New List(Of String) From {
                            .FeriasIndenizadasRescisao.Codigo,
                            .FeriasProporcionaisRescisao.Codigo,
                            .DifFeriasProporcionaisRescisao.Codigo,
                            .DifFeriasIndenizadasRescisao.Codigo,
                            .FeriasRescisaoAnterior.Codigo,
                            .AdicionalTercoFeriasRescisao.Codigo,
                            .AdicionalTercoFeriasIndenizadasRescisao.Codigo,
                            .FeriasAvisoPrevioIndenizado.Codigo,
                            .AdicTercoFeriasAvisoPrevioIndenizado.Codigo,
                            .FeriasIndenizadasRescisaoAnterior.Codigo,
                            .AdicionalTercoFeriasFolha.Codigo
                        }

                    ' Eight average codes for indemnified vacation. Each average has a DSR twin,
                    ' for both the plain and the notice-period (AP) forms, and for both the
                    ' vacation amount and its one-third.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.Rescisao_MediasFeriasIndenizadas
                        Return New List(Of String) From {
                            .MediaDsrFeriasIndenizado.Codigo,
                            .MediaFeriasIndenizado.Codigo,
                            .MediaDsrFeriasAPIndenizado.Codigo,
                            .MediaFeriasAPIndenizado.Codigo,
                            .MediaDsrTercoFeriasIndenizado.Codigo,
                            .MediaTercoFeriasIndenizado.Codigo,
                            .MediaDsrTercoFeriasAPIndenizado.Codigo,
                            .MediaTercoFeriasAPIndenizado.Codigo
                        }

                    ' Two codes, appended third by VerbasRescisao after the indemnified-vacation
                    ' codes and their averages.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.Rescisao_AvisoPrevioIndenizado
                        Return New List(Of String) From {
                            .AvisoPrevioIndenizado.Codigo,
                            .IndenizacaoTempoServico.Codigo
                        }

                    ' Four averages: a DSR and a plain code for the notice amount, and the same
                    ' pair for its length-of-service form.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.Rescisao_MediasAvisoPrevioIndenizado
                        Return New List(Of String) From {
                            .MediaDsrAvisoPrevio.Codigo,
                            .MediaAvisoPrevio.Codigo,
                            .MediaDsrAvisoPrevioTempoServico.Codigo,
                            .MediaAvisoPrevioTempoServico.Codigo
                        }

                    ' Two gratification codes, appended fifth by VerbasRescisao.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.Rescisao_Gratificacao
                        Return New List(Of String) From {
                            .GratificacaoFuncao.Codigo,
                            .GratificacaoRescisao.Codigo
                        }

                    ' Single code, and the only one-element list among the VerbasRescisao blocks.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.Rescisao_Dissidio
                        Return New List(Of String) From {
                            .Lei7238Dissidio.Codigo
                        }

                    ' Pairs each 13th-salary rescission code with its Dif counterpart: first the
                    ' plain form and its difference, then the indemnified form and its difference.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.Rescisao_SegParcela13
                        Return New List(Of String) From {
                            .DecTercSalarioRescisao.Codigo,
                            .DifDecTercSalarioRescisao.Codigo,
                            .DecTercSalarioIndenizacaoRescisao.Codigo,
                            .DifDecTercSalarioIndenizacaoRescisao.Codigo
                        }

                    ' Single code. RateioDecTercRescisao and FeriasDecTercComRateioNaRescisao also
                    ' list DevolucaoAdiantamentoDecTercSalarioRescisao, as their last entry.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.Rescisao_Desconto13
                        Return New List(Of String) From {
                            .DevolucaoAdiantamentoDecTercSalarioRescisao.Codigo
                        }

                    ' Same four codes, in the same order, as the first four of
                    ' RateioDecTercRescisao. VerbasRescisao appends them as its last block.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.Rescisao_MediasSegParcela13
                        Return New List(Of String) From {
                            .MediaDsrTerco13SalProporcional.Codigo,
                            .Media13SalProporcional.Codigo,
                            .MediaDsrTerco13SalIndenizado.Codigo,
                            .Media13SalIndenizado.Codigo
                        }
                    ' Four codes. Along with the three salário-família forms it includes
                    ' RemuneracaoDiasAfastamentoCovid19, which is absent from both
                    ' RemuneracaoDiasAfastamento lists below.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.FPAS_SALFAMILIA


                        Return New List(Of String) From {
                            .SalarioFamilia.Codigo,
                            .SalarioFamiliaAnterior.Codigo,
                            .SalarioFamiliaRescisao.Codigo,
                            .RemuneracaoDiasAfastamentoCovid19.Codigo
                        }
                    ' Fifteen maternity-related codes. Every code returned by the narrower
                    ' maternity branches below also appears here, except
                    ' InsalubridadeEstabilidadeProvisoria. Note that
                    ' InsalubridadeLicençaMaternidade contains a non-ASCII letter and must be
                    ' spelled exactly that way.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.BaseIsencaoPatronalMaternidade
                        Return New List(Of String) From {
                            .SalarioMaternidadeEmpr.Codigo,
                            .DifSalarioMaternidadeEmpr.Codigo,
                            .SalarioMaternidadeINSS.Codigo,
                            .InsalubridadeLicençaMaternidade.Codigo,
                            .DevSalarioMaternidade.Codigo,
                            .DecTercSalarioLicencaMaternidade.Codigo,
                            .DevolucaoDecTercSalarioLicencaMaternidade.Codigo,
                            .PrimeiraParcela13SalLicMaternidade.Codigo,
                            .DescontoAdiantamento13SalLicMaternidade.Codigo,
                            .InsalubridadeAdiantamentoDecTercLicencaMaternidade.Codigo,
                            .InsalubridadeDecTerLicencaMaternidade.Codigo,
                            .DevolucaoInsalubridadeAdiantamentoDecTercLicencaMaternidade.Codigo,
                            .DevolucaoInsalubridadeDecTercLicencaMaternidade.Codigo,
                            .SalarioMaternidadeEmpCidada.Codigo,
                            .PrimeiraParcela13SalLicMaternidadeFolha.Codigo
                        }

                    ' Four codes, all also in BaseIsencaoPatronalMaternidade, with
                    ' SalarioMaternidadeINSS moved to the front.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.FPAS_SALMATERNIDADE
                        Return New List(Of String) From {
                            .SalarioMaternidadeINSS.Codigo,
                            .SalarioMaternidadeEmpr.Codigo,
                            .DifSalarioMaternidadeEmpr.Codigo,
                            .InsalubridadeLicençaMaternidade.Codigo
                        }

                    ' This branch and the seven after it each return a one-element list. A caller
                    ' that needs the single code still receives a List and must index or iterate
                    ' it.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.FPAS_INSALUBRIDADE_SALMATERNIDADE
                        Return New List(Of String) From {
                            .InsalubridadeLicençaMaternidade.Codigo
                        }

                    Case EnProventoDesconto.ENUM_TIPOEVENTO.FPAS_SalMaternidade_DecTerc
                        Return New List(Of String) From {
                            .DecTercSalarioLicencaMaternidade.Codigo
                        }

                    Case EnProventoDesconto.ENUM_TIPOEVENTO.FPAS_Insalubridade_SalMaternidade_DecTerc
                        Return New List(Of String) From {
                            .InsalubridadeDecTerLicencaMaternidade.Codigo
                        }

                    Case EnProventoDesconto.ENUM_TIPOEVENTO.FPAS_SalMaternidade_Dev
                        Return New List(Of String) From {
                            .DevSalarioMaternidade.Codigo
                        }

                    ' The only code in this maternity group that is not part of
                    ' BaseIsencaoPatronalMaternidade.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.Insalubridade_Estabilidade_SalMaternidade
                        Return New List(Of String) From {
                            .InsalubridadeEstabilidadeProvisoria.Codigo
                        }

                    Case EnProventoDesconto.ENUM_TIPOEVENTO.Insalubridade_SalMaternidade_Adiant13
                        Return New List(Of String) From {
                            .InsalubridadeAdiantamentoDecTercLicencaMaternidade.Codigo
                        }

                    Case EnProventoDesconto.ENUM_TIPOEVENTO.Dev_Insalubridade_SalMaternidade_Adiant13
                        Return New List(Of String) From {
                            .DevolucaoInsalubridadeAdiantamentoDecTercLicencaMaternidade.Codigo
                        }

                    Case EnProventoDesconto.ENUM_TIPOEVENTO.Dev_Insalubridade_SalMaternidade_13
                        Return New List(Of String) From {
                            .DevolucaoInsalubridadeDecTercLicencaMaternidade.Codigo
                        }

                    ' Two codes: the INSS from other employers and its base. Rescisao_INSS
                    ' contains InssOutrasEmpresas but not BaseInssOutrasEmpresas.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.INSS_Outras_Empresas
                        Return New List(Of String) From {
                            .InssOutrasEmpresas.Codigo,
                            .BaseInssOutrasEmpresas.Codigo
                        }

                    ' The full set of five salary-base codes. Each of the six branches after it
                    ' returns a subset in the same relative order, dropping some of RPA,
                    ' SalarioHorista, BolsaAuxilio and ProLabore. SalarioBase is in every one of
                    ' them.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.SalarioFolha
                        Return New List(Of String) From {
                            .RPA.Codigo,
                            .SalarioBase.Codigo,
                            .SalarioHorista.Codigo,
                            .BolsaAuxilio.Codigo,
                            .ProLabore.Codigo
                        }

                    ' Drops SalarioHorista and ProLabore, which leaves three codes.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.SalarioFolhaMensalistaEstagiario
                        Return New List(Of String) From {
                            .RPA.Codigo,
                            .SalarioBase.Codigo,
                            .BolsaAuxilio.Codigo
                        }

                    ' Drops BolsaAuxilio and ProLabore, which leaves three codes.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.SalarioFolhaMensalistaHorista
                        Return New List(Of String) From {
                            .RPA.Codigo,
                            .SalarioBase.Codigo,
                            .SalarioHorista.Codigo
                        }

                    ' Drops only BolsaAuxilio, which leaves four codes.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.SalarioFolhaSemEstagiario
                        Return New List(Of String) From {
                            .RPA.Codigo,
                            .SalarioBase.Codigo,
                            .SalarioHorista.Codigo,
                        .ProLabore.Codigo
                    }

                    ' Drops only SalarioHorista, which leaves four codes.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.SalarioFolhaSemHorista
                        Return New List(Of String) From {
                            .RPA.Codigo,
                            .SalarioBase.Codigo,
                            .BolsaAuxilio.Codigo,
                            .ProLabore.Codigo
                        }

                    ' Drops both BolsaAuxilio and SalarioHorista, which leaves three codes.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.SalarioFolhaSemEstagiarioHorista
                        Return New List(Of String) From {
                            .RPA.Codigo,
                            .SalarioBase.Codigo,
                            .ProLabore.Codigo
                        }

                    ' Drops RPA and SalarioHorista. It is the only salary variant without RPA.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.SalarioFolhaSemRPAHorista
                        Return New List(Of String) From {
                            .SalarioBase.Codigo,
                            .BolsaAuxilio.Codigo,
                            .ProLabore.Codigo
                        }

                    ' Two balance codes. The two branches after it keep SaldoSalarioRescisao and
                    ' replace SaldoBolsaAuxilioRescisao with AvisoPrevioTrab.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.SalarioRescisao
                        Return New List(Of String) From {
                            .SaldoSalarioRescisao.Codigo,
                            .SaldoBolsaAuxilioRescisao.Codigo
                        }

                    ' para simulador de rescisão
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.SalarioRescisaoAvisoPrevioTrabalhado
                        Return New List(Of String) From {
                            .SaldoSalarioRescisao.Codigo,
                            .AvisoPrevioTrab.Codigo
                        }

                    ' The same two codes as the previous case.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.SalarioRescisaoSemEstagiarioAvisoPrevioTrab
                        Return New List(Of String) From {
                            .SaldoSalarioRescisao.Codigo,
                            .AvisoPrevioTrab.Codigo
                        }

                    ' Six per-contract-type codes for remunerated leave days. The next branch is
                    ' the same list with the Estagiario code removed and the order otherwise kept.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.RemuneracaoDiasAfastamento
                        Return New List(Of String) From {
                            .RemuneracaoDiasAfastamentoMensalista.Codigo,
                            .RemuneracaoDiasAfastamentoHorista.Codigo,
                            .RemuneracaoDiasAfastamentoRPA.Codigo,
                            .RemuneracaoDiasAfastamentoProlabore.Codigo,
                            .RemuneracaoDiasAfastamentoEstagiario.Codigo,
                            .RemuneracaoDiasAfastamentoTarefa.Codigo
                        }

                    ' Five codes: the previous list without RemuneracaoDiasAfastamentoEstagiario.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.RemuneracaoDiasAfastamentoSemEstagiario
                        Return New List(Of String) From {
                            .RemuneracaoDiasAfastamentoMensalista.Codigo,
                            .RemuneracaoDiasAfastamentoHorista.Codigo,
                            .RemuneracaoDiasAfastamentoRPA.Codigo,
                            .RemuneracaoDiasAfastamentoProlabore.Codigo,
                            .RemuneracaoDiasAfastamentoTarefa.Codigo
                        }

                    ' Three anticipation codes. AntecipacaoComIndenizacao reuses this list through
                    ' a recursive call and appends two FGTS codes.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.Antecipacao
                        Return New List(Of String) From {
                            .AntecipacaoRemuneracaoFerias.Codigo,
                            .AntecipacaoAdicionalUmTercoFerias.Codigo,
                            .Antecipacao13Salario.Codigo
                        }

                    ' Nine codes. BaseDifFeriasUmTerco holds the Dif forms of the first two,
                    ' RemuneracaoFerias and AbonoPecuniario.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.BaseRemuneracaoUmTerco
                        Return New List(Of String) From {
                            .RemuneracaoFerias.Codigo,
                            .AbonoPecuniario.Codigo,
                            .MediaFerias.Codigo,
                            .MediaDsrFerias.Codigo,
                            .MediaAbonoFerias.Codigo,
                            .MediaDsrAbonoFerias.Codigo,
                            .MediaFeriasDobro.Codigo,
                            .MediaDsrFeriasDobro.Codigo,
                            .FeriasDobro.Codigo
                        }
                    ' The Dif counterparts of the first two BaseRemuneracaoUmTerco codes. No Dif
                    ' form of the average codes is included.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.BaseDifFeriasUmTerco
                        Return New List(Of String) From {
                            .DifRemuneracaoFerias.Codigo,
                            .DifAbonoPecuniario.Codigo
                        }

                    ' Nineteen one-third codes. They cover the averages and DSR averages for
                    ' normal, double and abono vacation, plus the addition itself, in both plain
                    ' and Folha forms, plus DifAdiconalTercoFerias.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.AdicionalUmTerco
                        Return New List(Of String) From {
                            .MediaTercoFerias.Codigo,
                            .MediaDsrTercoFerias.Codigo,
                            .MediaTercoFeriasDobro.Codigo,
                            .MediaDsrTercoFeriasDobro.Codigo,
                            .MediaTercoAbonoFerias.Codigo,
                            .MediaDsrTercoAbonoFerias.Codigo,
                            .AdicionalTercoFerias.Codigo,
                            .AdicTercoFeriasDobro.Codigo,
                            .DifAdiconalTercoFerias.Codigo,
                            .AdicTercoAbonoFerias.Codigo,
                            .MediaTercoFeriasFolha.Codigo,
                            .MediaDsrTercoFeriasFolha.Codigo,
                            .MediaTercoFeriasDobroFolha.Codigo,
                            .MediaDsrTercoFeriasDobroFolha.Codigo,
                            .MediaTercoAbonoFeriasFolha.Codigo,
                            .MediaDsrTercoAbonoFeriasFolha.Codigo,
                            .AdicionalTercoFeriasFolha.Codigo,
                            .AdicTercoAbonoFeriasFolha.Codigo,
                            .AdicTercoFeriasDobroFolha.Codigo
                        }

                    ' Two IRRF codes. Irrf13Sal is shared with the next branch.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.EncargoDARFIRRFDecTercComIRRFFerias
                        Return New List(Of String) From {
                            .Irrf13Sal.Codigo,
                            .IrrfFeriasFolha.Codigo
                        }

                    ' Two codes: the INSS on the rescission 13th salary and the 13th-salary IRRF.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.EncargoDARFINSSDecTercComIRRFDecTerc
                        Return New List(Of String) From {
                            .InssSobreDecTercSalarioRescisao.Codigo,
                            .Irrf13Sal.Codigo
                        }

                    ' Thirteen codes before the optional one. Unlike FeriasDif, this list starts
                    ' with GozoFeriasLicenca and puts DifIrrfFerias fifth instead of last.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.FeriasDifGozoLicenca
                        Dim listFerias As List(Of String) = New List(Of String) From {
                            .GozoFeriasLicenca.Codigo,
                            .DifRemuneracaoFerias.Codigo,
                            .DifAdiconalTercoFerias.Codigo,
                            .DifInssFerias.Codigo,
                            .DifIrrfFerias.Codigo,
                            .DifMediaSobreFerias.Codigo,
                            .DifAbonoPecuniario.Codigo,
                            .DifAdicionalTercoSobreAbonoFerias.Codigo,
                            .DifAbono5Dias.Codigo,
                            .DifLicencaRemunerada.Codigo,
                            .DifDevolucaoAdiantamentoFerias.Codigo,
                            .DifDescontoRemuneracaoFerias.Codigo,
                            .DifPensaoAlimenticiaFerias.Codigo
                        }
                        'SE OPTAR POR ADICIONAR A RUBRICA 937 DE FERIAS, ACRESCENTA O CÓDIGO NA LISTA
                        If adicionarRubrica937 Then
                            ' Appended before DevolucaoProvisaoDoeConsignado. With the flag the
                            ' list has 15 entries and ends with InssFeriasFolha followed by
                            ' DevolucaoProvisaoDoeConsignado. Without the flag it has 14.
                            listFerias.Add(.InssFeriasFolha.Codigo)
                        End If
                        ' Added without any condition and after the optional code, so it is always
                        ' the last entry of this list.
                        listFerias.Add(.DevolucaoProvisaoDoeConsignado.Codigo)
                        Return listFerias

                    ' Two pension codes, which PensaoDirfII uses as its starting list.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.PensaoDirf
                        Return New List(Of String) From {
                            .PensaoAlimenticia.Codigo,
                            .DifPensaoAlimenticiaFerias.Codigo
                        }

                    Case EnProventoDesconto.ENUM_TIPOEVENTO.PensaoDirfII
                        Dim list As New List(Of String)
                        ' The recursive call omits the flag, which PensaoDirf does not read
                        ' anyway. The result has four entries: PensaoAlimenticia,
                        ' DifPensaoAlimenticiaFerias, PensaoAlimenticiaFeriasFolha and
                        ' PensaoAlimenticia13Sal.
                        list.AddRange(ObterListaEventosFixos(EnProventoDesconto.ENUM_TIPOEVENTO.PensaoDirf))
                        list.AddRange({
                            .PensaoAlimenticiaFeriasFolha.Codigo,
                            .PensaoAlimenticia13Sal.Codigo
                        })
                        Return list

                    ' Folha abono codes plus two Dif codes. The next branch uses the non-Folha
                    ' forms of AbonoPecuniario and AdicTercoAbonoFerias and shares the same two
                    ' Dif codes.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.AbonoDirf
                        Return New List(Of String) From {
                            .AbonoPecuniarioFolha.Codigo,
                            .DifAbonoPecuniario.Codigo,
                            .DifAdicionalTercoSobreAbonoFerias.Codigo,
                            .AdicTercoAbonoFeriasFolha.Codigo
                        }

                    Case EnProventoDesconto.ENUM_TIPOEVENTO.AbonoDirfFerias
                        Return New List(Of String) From {
                            .AbonoPecuniario.Codigo,
                            .DifAbonoPecuniario.Codigo,
                            .DifAdicionalTercoSobreAbonoFerias.Codigo,
                            .AdicTercoAbonoFerias.Codigo
                        }

                    ' Ferias' 16 codes followed by PensaoAlimenticiaFeriasFolha, FeriasDobroFolha
                    ' and AdicTercoFeriasDobroFolha, 19 in all. MovimentacaoFeriasDif builds on
                    ' this list.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.MovimentacaoFerias
                        Return New List(Of String) From {
                            .DevolucaoAdiantamentoFerias.Codigo,
                            .PrimeiraParcela13Sal.Codigo,
                            .MediaSobreFerias.Codigo,
                            .Abono5DiasFolha.Codigo,
                            .AdicionalTercoFeriasFolha.Codigo,
                            .AbonoPecuniarioFolha.Codigo,
                            .DescontoRemuneracaoFeriasFolha.Codigo,
                            .RemuneracaoFeriasFolha.Codigo,
                            .EmprestimoFeriasFolha.Codigo,
                            .DevolucaoEmprestimoFeriasFolha.Codigo,
                            .ArredondamentoFeriasFolha.Codigo,
                            .GratificacaoAdicFeriasFolha.Codigo,
                            .LicencaRemuneradaFolha.Codigo,
                            .InssFeriasFolha.Codigo,
                            .AdicTercoAbonoFeriasFolha.Codigo,
                            .IrrfFeriasFolha.Codigo,
                            .PensaoAlimenticiaFeriasFolha.Codigo,
                            .FeriasDobroFolha.Codigo,
                            .AdicTercoFeriasDobroFolha.Codigo
                        }

                    ' Forty-four codes written out in full. They are Ferias' 16; four
                    ' double-vacation codes (Folha and rescission); FeriasDif's codes except
                    ' DifIrrfFerias; both pension codes; FeriasRescisao's eight; then
                    ' InssFeriasRescisao, FeriasAvisoPrevioIndenizado and IrrfFeriasRescisao. The
                    ' flag is ignored, so InssFeriasFolha appears once, from the Ferias part.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.FeriasDecTercNaRescisao
                        Return New List(Of String) From {
                            .DevolucaoAdiantamentoFerias.Codigo,
                            .PrimeiraParcela13Sal.Codigo,
                            .MediaSobreFerias.Codigo,
                            .Abono5DiasFolha.Codigo,
                            .AdicionalTercoFeriasFolha.Codigo,
                            .AbonoPecuniarioFolha.Codigo,
                            .DescontoRemuneracaoFeriasFolha.Codigo,
                            .RemuneracaoFeriasFolha.Codigo,
                            .EmprestimoFeriasFolha.Codigo,
                            .DevolucaoEmprestimoFeriasFolha.Codigo,
                            .ArredondamentoFeriasFolha.Codigo,
                            .GratificacaoAdicFeriasFolha.Codigo,
                            .LicencaRemuneradaFolha.Codigo,
                            .InssFeriasFolha.Codigo,
                            .AdicTercoAbonoFeriasFolha.Codigo,
                            .IrrfFeriasFolha.Codigo,
                            .FeriasDobroFolha.Codigo,
                            .AdicTercoFeriasDobroFolha.Codigo,
                            .FeriasDobroRescisao.Codigo,
                            .AdicTercoFeriasDobroRescisao.Codigo,
                            .DifRemuneracaoFerias.Codigo,
                            .DifAdiconalTercoFerias.Codigo,
                            .DifInssFerias.Codigo,
                            .DifMediaSobreFerias.Codigo,
                            .DifAbonoPecuniario.Codigo,
                            .DifAdicionalTercoSobreAbonoFerias.Codigo,
                            .DifAbono5Dias.Codigo,
                            .DifLicencaRemunerada.Codigo,
                            .DifDevolucaoAdiantamentoFerias.Codigo,
                            .DifDescontoRemuneracaoFerias.Codigo,
                            .DifPensaoAlimenticiaFerias.Codigo,
                            .PensaoAlimenticiaFeriasFolha.Codigo,
                            .PensaoAlimenticiaFerias.Codigo,
                            .AdicionalTercoFeriasRescisao.Codigo,
                            .FeriasIndenizadasRescisao.Codigo,
                            .FeriasProporcionaisRescisao.Codigo,
                            .AdicionalTercoFeriasIndenizadasRescisao.Codigo,
                            .FeriasMensalistaRescisaoInformado.Codigo,
                            .FeriasHoristaRescisaoInformado.Codigo,
                            .AbonoFeriasRescisaoInformado.Codigo,
                            .AdicionalTercoFeriasRescisaoInformado.Codigo,
                            .InssFeriasRescisao.Codigo,
                            .FeriasAvisoPrevioIndenizado.Codigo,
                            .IrrfFeriasRescisao.Codigo
                        }

                    Case EnProventoDesconto.ENUM_TIPOEVENTO.FeriasDecTercComRateioNaRescisao
                        ' Starts from the 44-code list. The flag is not forwarded, and that branch
                        ' does not read it.
                        Dim listEventos = ObterListaEventosFixos(EnProventoDesconto.ENUM_TIPOEVENTO.FeriasDecTercNaRescisao)
                        ' Appends the 13 codes of RateioDecTercRescisao, written inline in the
                        ' same order, which gives 57 codes.
                        listEventos.AddRange(New String() {
                                     .MediaDsrTerco13SalProporcional.Codigo,
                            .Media13SalProporcional.Codigo,
                            .MediaDsrTerco13SalIndenizado.Codigo,
                            .Media13SalIndenizado.Codigo,
                            .DecTercSalarioRescisao.Codigo,
                            .IndenizacaoArt477.Codigo,
                            .DecTercSalarioIndenizacaoRescisao.Codigo,
                            .InssSobreDecTercSalarioRescisao.Codigo,
                            .Irrf13Sal.Codigo,
                            .DecTercSalarioLicencaMaternidade.Codigo,
                            .DecTercSalarioLicencas.Codigo,
                            .DevolucaoDecTercSalarioLicencas.Codigo,
                            .DevolucaoAdiantamentoDecTercSalarioRescisao.Codigo
                                })
                        Return listEventos
                    ' This case is derived from FeriasDecTercComRateioNaRescisao. It therefore
                    ' has all of the 13th-salary apportionment codes added just above.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.FeriasDecTercComRateioNaRescisaoSemIrrfFerias
                        ' The base is the 57-code list built just above. The recursive call omits
                        ' the flag, and neither branch involved reads it.
                        Dim listEventos = ObterListaEventosFixos(EnProventoDesconto.ENUM_TIPOEVENTO.FeriasDecTercComRateioNaRescisao)
                        ' List.Remove deletes only the first entry equal to the given string and
                        ' returns False without error when none matches. IrrfFeriasFolha appears
                        ' once by name in the base list, from its Ferias part, so the result
                        ' normally has 56 codes.
                        listEventos.Remove(.IrrfFeriasFolha.Codigo)
                        Return listEventos
                    ' The same 16 codes, in the same order, as the Ferias branch, kept as a
                    ' separate literal.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.FeriasFolha

                        Return New List(Of String) From {
                            .DevolucaoAdiantamentoFerias.Codigo,
                            .PrimeiraParcela13Sal.Codigo,
                            .MediaSobreFerias.Codigo,
                            .Abono5DiasFolha.Codigo,
                            .AdicionalTercoFeriasFolha.Codigo,
                            .AbonoPecuniarioFolha.Codigo,
                            .DescontoRemuneracaoFeriasFolha.Codigo,
                            .RemuneracaoFeriasFolha.Codigo,
                            .EmprestimoFeriasFolha.Codigo,
                            .DevolucaoEmprestimoFeriasFolha.Codigo,
                            .ArredondamentoFeriasFolha.Codigo,
                            .GratificacaoAdicFeriasFolha.Codigo,
                            .LicencaRemuneradaFolha.Codigo,
                            .InssFeriasFolha.Codigo,
                            .AdicTercoAbonoFeriasFolha.Codigo,
                            .IrrfFeriasFolha.Codigo
                        }

                    ' Concatenates eight rescission blocks in a fixed order: indemnified vacation
                    ' (11), its averages (8), indemnified notice (2), its averages (4),
                    ' gratification (2), dissídio (1), second 13th installment (4) and its
                    ' averages (4). That makes 36 codes.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.VerbasRescisao
                        Dim list As New List(Of String)
                        ' The flag is forwarded to each block, but none of these eight branches
                        ' reads it, so the result is the same with or without it.
                        list.AddRange(ObterListaEventosFixos(EnProventoDesconto.ENUM_TIPOEVENTO.Rescisao_FeriasIndenizadas, adicionarRubrica937))
                        list.AddRange(ObterListaEventosFixos(EnProventoDesconto.ENUM_TIPOEVENTO.Rescisao_MediasFeriasIndenizadas, adicionarRubrica937))
                        list.AddRange(ObterListaEventosFixos(EnProventoDesconto.ENUM_TIPOEVENTO.Rescisao_AvisoPrevioIndenizado, adicionarRubrica937))
                        list.AddRange(ObterListaEventosFixos(EnProventoDesconto.ENUM_TIPOEVENTO.Rescisao_MediasAvisoPrevioIndenizado, adicionarRubrica937))
                        list.AddRange(ObterListaEventosFixos(EnProventoDesconto.ENUM_TIPOEVENTO.Rescisao_Gratificacao, adicionarRubrica937))
                        list.AddRange(ObterListaEventosFixos(EnProventoDesconto.ENUM_TIPOEVENTO.Rescisao_Dissidio, adicionarRubrica937))
                        list.AddRange(ObterListaEventosFixos(EnProventoDesconto.ENUM_TIPOEVENTO.Rescisao_SegParcela13, adicionarRubrica937))
                        list.AddRange(ObterListaEventosFixos(EnProventoDesconto.ENUM_TIPOEVENTO.Rescisao_MediasSegParcela13, adicionarRubrica937))
                        Return list
                    ' Appends MovimentacaoFerias (19) and then FeriasDif (12), giving 31 codes.
                    ' With the flag there are 32, and because MovimentacaoFerias already contains
                    ' InssFeriasFolha, that code then appears twice.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.MovimentacaoFeriasDif
                        Dim list As New List(Of String)
                        list.AddRange(ObterListaEventosFixos(EnProventoDesconto.ENUM_TIPOEVENTO.MovimentacaoFerias, adicionarRubrica937))
                        list.AddRange(ObterListaEventosFixos(EnProventoDesconto.ENUM_TIPOEVENTO.FeriasDif, adicionarRubrica937))
                        Return list

                    Case EnProventoDesconto.ENUM_TIPOEVENTO.MovimentacaoFeriasDifPensao
                        ' Calls MovimentacaoFeriasDif without forwarding the caller's flag, so it
                        ' always takes the default False path. The result is 31 codes plus
                        ' PensaoAlimenticia, 32 in all, whatever the flag.
                        Dim list = ObterListaEventosFixos(EnProventoDesconto.ENUM_TIPOEVENTO.MovimentacaoFeriasDif)
                        list.Add(.PensaoAlimenticia.Codigo)
                        Return list
                    ' Concatenates Ferias (16), FeriasDif (12, or 13 with the flag), FeriasPensao
                    ' (2) and DecTerc (3), then adds PrimeiraParcela13SalFolha, giving 34 codes,
                    ' or 35 with the flag. PrimeiraParcela13Sal comes from both Ferias and
                    ' DecTerc, and with the flag InssFeriasFolha also appears twice.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.FeriasPensaoDecTerceiro
                        Dim list As New List(Of String)
                        list.AddRange(ObterListaEventosFixos(EnProventoDesconto.ENUM_TIPOEVENTO.Ferias, adicionarRubrica937))
                        list.AddRange(ObterListaEventosFixos(EnProventoDesconto.ENUM_TIPOEVENTO.FeriasDif, adicionarRubrica937))
                        list.AddRange(ObterListaEventosFixos(EnProventoDesconto.ENUM_TIPOEVENTO.FeriasPensao, adicionarRubrica937))
                        list.AddRange(ObterListaEventosFixos(EnProventoDesconto.ENUM_TIPOEVENTO.DecTerc, adicionarRubrica937))
                        ' Names oEventos explicitly instead of using a leading dot. It is the same
                        ' instance the With block refers to.
                        list.Add(oEventos.PrimeiraParcela13SalFolha.Codigo)
                        Return list

                    ' Forty-one codes, mostly Folha forms. They include three base codes
                    ' (BaseInssFerias, BaseIrrfFerias, BaseFgts13Sal) and several non-Folha
                    ' 13th-salary and accident codes.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.RubricasDeFerias
                        Return New List(Of String) From {
                        .MediaLicencaRemuneradaFeriasFolha.Codigo,
                            .PensaoAlimenticiaFeriasFolha.Codigo,
                            .MediaFeriasFolha.Codigo,
                            .MediaTercoFeriasFolha.Codigo,
                            .MediaDsrFeriasFolha.Codigo,
                            .MediaFeriasDobroFolha.Codigo,
                            .MediaTercoFeriasDobroFolha.Codigo,
                            .MediaDsrFeriasDobroFolha.Codigo,
                            .MediaDsrTercoFeriasDobroFolha.Codigo,
                            .MediaDsrLicencaRemuneradaFolha.Codigo,
                            .MediaAbonoFeriasFolha.Codigo,
                            .MediaTercoAbonoFeriasFolha.Codigo,
                            .MediaDsrAbonoFeriasFolha.Codigo,
                            .MediaDsrTercoAbonoFeriasFolha.Codigo,
                            .AdicionalTercoFeriasFolha.Codigo,
                            .AbonoPecuniarioFolha.Codigo,
                            .RemuneracaoFeriasFolha.Codigo,
                            .DevolucaoAdiantamentoFerias.Codigo,
                            .EmprestimoFeriasFolha.Codigo,
                            .DevolucaoEmprestimoFeriasFolha.Codigo,
                            .InssFeriasFolha.Codigo,
                            .FeriasDobroFolha.Codigo,
                            .AdicTercoFeriasDobroFolha.Codigo,
                            .BaseInssFerias.Codigo,
                            .BaseIrrfFerias.Codigo,
                            .ArredondamentoFeriasFolha.Codigo,
                            .GratificacaoAdicFeriasFolha.Codigo,
                            .LicencaRemuneradaFolha.Codigo,
                            .AdicTercoAbonoFeriasFolha.Codigo,
                            .IrrfFeriasFolha.Codigo,
                            .BaseFgts13Sal.Codigo,
                            .PrimeiraParcela13Sal.Codigo,
                            .DecTercSalarioLicencas.Codigo,
                            .DevolucaoDecTercSalarioLicencas.Codigo,
                            .MediaDsrTercoFeriasFolha.Codigo,
                            .Abono5DiasFolha.Codigo,
                            .PrimeiraParcela13SalLicMaternidade.Codigo,
                            .DevolucaoAcidenteTrabalho13Sal.Codigo,
                            .AcidenteTrabalho13Sal.Codigo,
                            .AntecipacaoDescRemuneracaoEUmTercoFeriasFolha.Codigo,
                            .ProvisaoDoeConsignadoFolha.Codigo
                        }

                    ' Thirty codes, each a Folha-suffixed name that also appears in
                    ' RubricasDeFerias. It leaves out that list's base codes, its 13th-salary and
                    ' accident codes, DevolucaoAdiantamentoFerias and ProvisaoDoeConsignadoFolha.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.RubricasDeFeriasFolhaGerenciamento
                        Return New List(Of String) From {
                            .MediaLicencaRemuneradaFeriasFolha.Codigo,
                            .MediaFeriasFolha.Codigo,
                            .MediaTercoFeriasFolha.Codigo,
                            .MediaDsrFeriasFolha.Codigo,
                            .MediaFeriasDobroFolha.Codigo,
                            .MediaTercoFeriasDobroFolha.Codigo,
                            .MediaDsrFeriasDobroFolha.Codigo,
                            .MediaDsrTercoFeriasDobroFolha.Codigo,
                            .MediaDsrLicencaRemuneradaFolha.Codigo,
                            .MediaAbonoFeriasFolha.Codigo,
                            .MediaTercoAbonoFeriasFolha.Codigo,
                            .MediaDsrAbonoFeriasFolha.Codigo,
                            .MediaDsrTercoAbonoFeriasFolha.Codigo,
                            .AdicionalTercoFeriasFolha.Codigo,
                            .AbonoPecuniarioFolha.Codigo,
                            .RemuneracaoFeriasFolha.Codigo,
                            .EmprestimoFeriasFolha.Codigo,
                            .AntecipacaoDescRemuneracaoEUmTercoFeriasFolha.Codigo,
                            .DevolucaoEmprestimoFeriasFolha.Codigo,
                            .InssFeriasFolha.Codigo,
                            .FeriasDobroFolha.Codigo,
                            .AdicTercoFeriasDobroFolha.Codigo,
                            .ArredondamentoFeriasFolha.Codigo,
                            .GratificacaoAdicFeriasFolha.Codigo,
                            .LicencaRemuneradaFolha.Codigo,
                            .AdicTercoAbonoFeriasFolha.Codigo,
                            .IrrfFeriasFolha.Codigo,
                            .MediaDsrTercoFeriasFolha.Codigo,
                            .Abono5DiasFolha.Codigo,
                            .PensaoAlimenticiaFeriasFolha.Codigo
                        }

                    ' Six codes, each the Folha form of a non-Folha code listed in
                    ' RubricasDeFerias.
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.RubricasDeFeriasDecTerc
                        Return New List(Of String) From {
                            .PrimeiraParcela13SalFolha.Codigo,
                            .DevolucaoAcidenteTrabalho13SalFolha.Codigo,
                            .AcidenteTrabalho13SalFolha.Codigo,
                            .DecTercSalarioLicencasFolha.Codigo,
                            .DevolucaoDecTercSalarioLicencasFolha.Codigo,
                            .PrimeiraParcela13SalLicMaternidadeFolha.Codigo
                        }

                    Case EnProventoDesconto.ENUM_TIPOEVENTO.AntecipacaoComIndenizacao
                        ' Fetches Antecipacao's three codes and then appends the two FGTS
                        ' compensatory-indemnity codes, giving five codes in that order.
                        Dim list = ObterListaEventosFixos(EnProventoDesconto.ENUM_TIPOEVENTO.Antecipacao)
                        list.AddRange(New String() {
                                      .AntecipacaoIndenizacaoCompensatoriaFGTS.Codigo,
                                      .AntecipacaoIndenizacaoCompensatoriaFGTS13.Codigo
                                      })
                        Return list
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.Rescisao_INSS
                        ' Seventeen entries. The first is the integer literal 390 rather than a
                        ' member's Codigo. With Option Strict Off it is converted implicitly to
                        ' the string "390" when added, so every entry is still a String. It also
                        ' lists InssOutrasEmpresas, InssEmpresaCont and AjudaCompensatoriaMP936,
                        ' none of which is in INSS_Automatico or INSS_Informado.
                        Return New List(Of String) From {
                            390,
                            .InssRescisaoMesAnterior.Codigo,
                            .InssInformado.Codigo,
                            .InssFeriasInformado.Codigo,
                            .InssRescisao.Codigo,
                            .InssRescisaoAnterior.Codigo,
                            .InssDecTercRescisaoAnterior.Codigo,
                            .InssSobreDecTercSalarioRescisao.Codigo,
                            .InssFeriasRescisao.Codigo,
                            .Inss13Sal.Codigo,
                            .DiferencaINSSEOuAntecipFerias.Codigo,
                            .INSS.Codigo,
                            .AjudaCompensatoriaMP936.Codigo,
                            .InssFeriasFolha.Codigo,
                            .InssOutrasEmpresas.Codigo,
                            .INSSProLaboreRPA.Codigo,
                            .InssEmpresaCont.Codigo
                        }

                    Case EnProventoDesconto.ENUM_TIPOEVENTO.Rescisao_IRRF
                        ' Six IRRF codes: rescission, previous rescission, 13th salary, general,
                        ' Folha vacation and pro-labore.
                        Return New List(Of String) From {
                            .IrrfRescisao.Codigo,
                            .IrrfRescisaoAnterior.Codigo,
                            .Irrf13Sal.Codigo,
                            .IRRF.Codigo,
                            .IrrfFeriasFolha.Codigo,
                            .IrrfProlabore.Codigo
                        }

                    Case EnProventoDesconto.ENUM_TIPOEVENTO.INSS_Automatico
                        ' Eleven codes. No member name here also appears in INSS_Informado, so the
                        ' two lists split their codes without overlap by name.
                        Return New List(Of String) From {
                            .InssRescisao.Codigo,
                            .InssSobreDecTercSalarioRescisao.Codigo,
                            .InssFeriasRescisao.Codigo,
                            .DifInssFerias.Codigo,
                            .Inss13Sal.Codigo,
                            .DiferencaINSSFerias.Codigo,
                            .DiferencaINSSEOuAntecipFerias.Codigo,
                            .INSS.Codigo,
                            .InssFerias.Codigo,
                            .INSSProLaboreRPA.Codigo,
                            .InssFeriasFolha.Codigo
                        }

                    Case EnProventoDesconto.ENUM_TIPOEVENTO.INSS_Informado
                        ' Nine codes, including both InssRescisaoAnterior and InssRescisaoAnter,
                        ' which are separate members. InssProlabore is a different member from the
                        ' INSSProLaboreRPA listed in INSS_Automatico.
                        Return New List(Of String) From {
                            .InssRescisaoMesAnterior.Codigo,
                            .InssInformado.Codigo,
                            .InssFeriasInformado.Codigo,
                            .DescontoINSSResAnt.Codigo,
                            .InssRescisaoAnterior.Codigo,
                            .DifINSSDecTercSalarioRes.Codigo,
                            .InssDecTercRescisaoAnterior.Codigo,
                            .InssRescisaoAnter.Codigo,
                            .InssProlabore.Codigo
                        }

                    Case EnProventoDesconto.ENUM_TIPOEVENTO.IRRF_Automatico
                        ' Eight codes. None of them shares a member name with the three in
                        ' IRRF_Informado.
                        Return New List(Of String) From {
                            .IrrfRescisao.Codigo,
                            .DifIrrfFerias.Codigo,
                            .IrrfAdiantamentoQuinzenal.Codigo,
                            .Irrf13Sal.Codigo,
                            .IRRF.Codigo,
                            .IrrfFerias.Codigo,
                            .IrrfFeriasRescisao.Codigo,
                            .IrrfProlabore.Codigo
                        }
                    Case EnProventoDesconto.ENUM_TIPOEVENTO.IRRF_Informado
                        ' Three codes. IrrfRescisaoAnterior also appears in Rescisao_IRRF, but not
                        ' in IRRF_Automatico.
                        Return New List(Of String) From {
                            .PgtoIndevidoIRRF.Codigo,
                            .IRInformado.Codigo,
                            .IrrfRescisaoAnterior.Codigo
                        }

                    Case Else
                        ' Returns a one-element list containing "0", not an empty list. A caller
                        ' asking for any category without a branch above therefore gets Count 1,
                        ' and must check for that string if it needs to detect the case.
                        Return New List(Of String) From {"0"}
                End Select
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Function


End Class
