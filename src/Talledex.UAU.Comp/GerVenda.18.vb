Imports System
Imports System.Data.SqlTypes
Imports System.Text


Imports ADODB
Imports System.ServiceModel

Imports Talledex.UAU.Pessoas.Services.Interfaces

#If DEBUG Then
#End If
Imports System.Security.Principal
Imports Talledex.UAU.GestaoArmazenamentos.Interface

Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Dal.Contracts
Imports UAU.Dal
Imports UAU.BoletoRegistroOnline


Imports Talledex.UAU.Injector.Dependencies.Impl
Imports Talledex.UAU.api.client.core

Imports System.Data.SqlClient


Imports uau.Utils.XML
Imports Talledex.Jobs.Services.WebApiClient
Imports Talledex.Jobs.Security.Models
Imports System.Web.Script.Serialization

Imports Talledex.UAU.Audit.Services.Interfaces.Models

Imports Talledex.UAU.EmprestimoFolha.Interface.ATFSemparar

Imports Talledex.Rules.Abstractions.Attributes
Imports System.ComponentModel.DataAnnotations
Imports Talledex.UAU.Dal.CustomValidationAttributes
Imports Talledex.UAU.Comp.CrossCutting
Imports Talledex.UAU.Comp.CrossCutting.Exceptions
Imports Talledex.UAU.Infra.Dal

Imports Talledex.UAU.Marca.Services.Interfaces


#If DEBUG Then
Partial public Class GerVenda
#Else
Partial public Class GerVenda
#End If

#Region " Rotinas - Histórico "

        Public Function RetornarSQLInsertRecebidasHist(empresa As Short, obra As String, numVenda As Integer, ConsultaProxNumHist As String) As String
            Dim sql As String
            Dim cmd As New StringBuilder

            Try

                '-------------------------------------------------------------------------
                'SQL para INSERIR informacoes de Recebidas no Historico
                '-------------------------------------------------------------------------

                cmd.Clear()
                cmd.Append(" ")

                cmd.Append(" INSERT INTO RecebidasHist")
                cmd.Append("   (")
                cmd.Append("     NumVhist_rec,")
                cmd.Append("     Empresa_rec,")
                cmd.Append("     NumVend_Rec,")
                cmd.Append("     Obra_Rec,")
                cmd.Append("     NumParc_Rec,")
                cmd.Append("     ParcType_Rec,")
                cmd.Append("     Tipo_Rec,")
                cmd.Append("     NumParcGer_Rec,")
                cmd.Append("     NumReceb_Rec,")
                cmd.Append("     Data_Rec,")
                cmd.Append("     PorcentVl_Rec,")
                cmd.Append("     Valor_Rec,")
                cmd.Append("     ValorConf_Rec,")
                cmd.Append("     VlCorrecao_Rec,")
                cmd.Append("     VlCorrecaoConf_Rec,")
                cmd.Append("     VlMulta_Rec,")
                cmd.Append("     VlMultaConf_Rec,")
                cmd.Append("     VlJurosParc_Rec,")
                cmd.Append("     VlJurosParcConf_Rec,")
                cmd.Append("     VlJuros_Rec,")
                cmd.Append("     VlJurosConf_Rec,")
                cmd.Append("     VlDesconto_Rec,")
                cmd.Append("     VlDescontoConf_Rec,")
                cmd.Append("     VlAcresConf_Rec,")
                cmd.Append("     VlAcres_Rec,")
                cmd.Append("     Status_Rec,")
                cmd.Append("     User_Rec,")
                cmd.Append("     UserDesc_Rec,")
                cmd.Append("     OrigParc_Rec,")
                cmd.Append("     DataVenci_Rec,")
                cmd.Append("     Cliente_Rec,")
                cmd.Append("     EParte_Rec,")
                cmd.Append("     JurosParc_Rec,")
                cmd.Append("     ComoParc_Rec,")
                cmd.Append("     IdxReaj_Rec,")
                cmd.Append("     AmortParc_Rec,")
                cmd.Append("     BegEndParc_Rec,")
                cmd.Append("     DtIdxParc_Rec,")
                cmd.Append("     DtJurParc_Rec,")
                cmd.Append("     Cap_Rec,")
                cmd.Append("     TotParc_Rec,")
                cmd.Append("     DtParc_Rec,")
                cmd.Append("     ValorResiduo_Rec,")
                cmd.Append("     GrupoIdx_Rec,")
                cmd.Append("     GrupoParc_Rec,")
                cmd.Append("     DtCalReaj_Rec,")
                cmd.Append("     VlrDescAdiant_Rec,")
                cmd.Append("     VlCorrecaoAtrConf_Rec,")
                cmd.Append("     VlCorrecaoAtr_Rec,")
                cmd.Append("     CapCorrecaoAtr_Rec,")
                cmd.Append("     CapJuros_Rec,")
                cmd.Append("     CapCorrecao_Rec,")
                cmd.Append("     CapMulta_Rec,")
                cmd.Append("     CapJurosAtr_Rec,")
                cmd.Append("     CapAcrescimo_Rec,")
                cmd.Append("     CapDesconto_Rec,")
                cmd.Append("     Anexos_Rec,")
                cmd.Append("     CapDescontoAntec_Rec,")
                cmd.Append("     VlJurosParcEmb_Rec,")
                cmd.Append("     VlJurosParcEmbConf_Rec,")
                cmd.Append("     VlCorrecaoEmb_Rec,")
                cmd.Append("     VlCorrecaoEmbConf_Rec,")
                cmd.Append("     CapTaxaBol_Rec,")
                cmd.Append("     VlTaxaBol_Rec,")
                cmd.Append("     VlTaxaBolConf_Rec,")
                cmd.Append("     NumCtp_Rec,")
                cmd.Append("     OrigemCusta_Rec,")
                cmd.Append("     CobrarMulta_rec,")
                cmd.Append("     CobrarJurosAtr_rec,")
                cmd.Append("     CobrarTxAdm_rec,")
                cmd.Append("     CobrarImposto_rec,")
                cmd.Append("     CobrarCorrecao_rec,")
                cmd.Append("     CobrarCPMF_rec,")
                cmd.Append("     RepassarLocador_rec,")
                cmd.Append("     ValDescontoCusta_rec,")
                cmd.Append("     ValDescontoCustaConf_rec,")
                cmd.Append("     CapDescontoCusta_rec,")
                cmd.Append("     ValDescontoImposto_rec,")
                cmd.Append("     ValDescontoImpostoConf_rec,")
                cmd.Append("     TotParcGrupo_rec,")
                cmd.Append("     DataCad_Rec,")
                cmd.Append("     DtJurosComJuros_Rec,")
                cmd.Append("     Obs_rec,")
                cmd.Append("     DataIniPeriodoAluguel_rec,")
                cmd.Append("     CapRepasse_Rec,")
                cmd.Append("     NumeroBanco_rec,")
                cmd.Append("     ContaBanco_rec,")
                cmd.Append("     NumPcb_rec,")
                cmd.Append("     DataSegJuros_rec,")
                cmd.Append("     PorcSegJuros_rec,")
                cmd.Append("     CarenciaAtraso_rec,")
                cmd.Append("     CarenciaAtrasoCorrecao_rec,")
                cmd.Append("     CobrarJurosProRata_rec,")
                cmd.Append("     TipoSeguro_rec,")
                cmd.Append("     ValorPrincipalPrice_rec,")
                cmd.Append("     ValorJurosPrice_rec,")
                cmd.Append("     CobrarJurosProRataPrimeiroMes_rec,")
                cmd.Append("     CapDescontoCondicional_rec,")
                cmd.Append("     ValDescontoCondicional_rec,")
                cmd.Append("     ValDescontoCondicionalConf_rec,")
                cmd.Append("     NumMdrPreferencial_rec")
                cmd.Append("   )")
                cmd.Append(String.Format(" SELECT {0} AS NumVhist,", ConsultaProxNumHist))
                cmd.Append("     Empresa_rec,")
                cmd.Append("     NumVend_Rec,")
                cmd.Append("     Obra_Rec,")
                cmd.Append("     NumParc_Rec,")
                cmd.Append("     ParcType_Rec,")
                cmd.Append("     Tipo_Rec,")
                cmd.Append("     NumParcGer_Rec,")
                cmd.Append("     NumReceb_Rec,")
                cmd.Append("     Data_Rec,")
                cmd.Append("     PorcentVl_Rec,")
                cmd.Append("     Valor_Rec,")
                cmd.Append("     ValorConf_Rec,")
                cmd.Append("     VlCorrecao_Rec,")
                cmd.Append("     VlCorrecaoConf_Rec,")
                cmd.Append("     VlMulta_Rec,")
                cmd.Append("     VlMultaConf_Rec,")
                cmd.Append("     VlJurosParc_Rec,")
                cmd.Append("     VlJurosParcConf_Rec,")
                cmd.Append("     VlJuros_Rec,")
                cmd.Append("     VlJurosConf_Rec,")
                cmd.Append("     VlDesconto_Rec,")
                cmd.Append("     VlDescontoConf_Rec,")
                cmd.Append("     VlAcresConf_Rec,")
                cmd.Append("     VlAcres_Rec,")
                cmd.Append("     Status_Rec,")
                cmd.Append("     User_Rec,")
                cmd.Append("     UserDesc_Rec,")
                cmd.Append("     OrigParc_Rec,")
                cmd.Append("     DataVenci_Rec,")
                cmd.Append("     Cliente_Rec,")
                cmd.Append("     EParte_Rec,")
                cmd.Append("     JurosParc_Rec,")
                cmd.Append("     ComoParc_Rec,")
                cmd.Append("     IdxReaj_Rec,")
                cmd.Append("     AmortParc_Rec,")
                cmd.Append("     BegEndParc_Rec,")
                cmd.Append("     DtIdxParc_Rec,")
                cmd.Append("     DtJurParc_Rec,")
                cmd.Append("     Cap_Rec,")
                cmd.Append("     TotParc_Rec,")
                cmd.Append("     DtParc_Rec,")
                cmd.Append("     ValorResiduo_Rec,")
                cmd.Append("     GrupoIdx_Rec,")
                cmd.Append("     GrupoParc_Rec,")
                cmd.Append("     DtCalReaj_Rec,")
                cmd.Append("     VlrDescAdiant_Rec,")
                cmd.Append("     VlCorrecaoAtrConf_Rec,")
                cmd.Append("     VlCorrecaoAtr_Rec,")
                cmd.Append("     CapCorrecaoAtr_Rec,")
                cmd.Append("     CapJuros_Rec,")
                cmd.Append("     CapCorrecao_Rec,")
                cmd.Append("     CapMulta_Rec,")
                cmd.Append("     CapJurosAtr_Rec,")
                cmd.Append("     CapAcrescimo_Rec,")
                cmd.Append("     CapDesconto_Rec,")
                cmd.Append("     Anexos_Rec,")
                cmd.Append("     CapDescontoAntec_Rec,")
                cmd.Append("     VlJurosParcEmb_Rec,")
                cmd.Append("     VlJurosParcEmbConf_Rec,")
                cmd.Append("     VlCorrecaoEmb_Rec,")
                cmd.Append("     VlCorrecaoEmbConf_Rec,")
                cmd.Append("     CapTaxaBol_Rec,")
                cmd.Append("     VlTaxaBol_Rec,")
                cmd.Append("     VlTaxaBolConf_Rec,")
                cmd.Append("     NumCtp_Rec,")
                cmd.Append("     OrigemCusta_Rec,")
                cmd.Append("     CobrarMulta_rec,")
                cmd.Append("     CobrarJurosAtr_rec,")
                cmd.Append("     CobrarTxAdm_rec,")
                cmd.Append("     CobrarImposto_rec,")
                cmd.Append("     CobrarCorrecao_rec,")
                cmd.Append("     CobrarCPMF_rec,")
                cmd.Append("     RepassarLocador_rec,")
                cmd.Append("     ValDescontoCusta_rec,")
                cmd.Append("     ValDescontoCustaConf_rec,")
                cmd.Append("     CapDescontoCusta_rec,")
                cmd.Append("     ValDescontoImposto_rec,")
                cmd.Append("     ValDescontoImpostoConf_rec,")
                cmd.Append("     TotParcGrupo_rec,")
                cmd.Append("     DataCad_Rec,")
                cmd.Append("     DtJurosComJuros_Rec,")
                cmd.Append("     Obs_rec,")
                cmd.Append("     DataIniPeriodoAluguel_rec,")
                cmd.Append("     CapRepasse_Rec,")
                cmd.Append("     NumeroBanco_rec,")
                cmd.Append("     ContaBanco_rec,")
                cmd.Append("     NumPcb_rec,")
                cmd.Append("     DataSegJuros_rec,")
                cmd.Append("     PorcSegJuros_rec,")
                cmd.Append("     CarenciaAtraso_rec,")
                cmd.Append("     CarenciaAtrasoCorrecao_rec,")
                cmd.Append("     CobrarJurosProRata_rec,")
                cmd.Append("     TipoSeguro_rec,")
                cmd.Append("     ValorPrincipalPrice_rec,")
                cmd.Append("     ValorJurosPrice_rec,")
                cmd.Append("     CobrarJurosProRataPrimeiroMes_rec,")
                cmd.Append("     CapDescontoCondicional_rec,")
                cmd.Append("     ValDescontoCondicional_rec,")
                cmd.Append("     ValDescontoCondicionalConf_rec,")
                cmd.Append("     NumMdrPreferencial_rec")
                cmd.Append(" FROM   Recebidas")
                cmd.Append(String.Format(" WHERE  Empresa_rec         = {0}", empresa))
                cmd.Append(String.Format("        AND Obra_Rec        = '{0}'", Replace(obra, "'", "''")))
                cmd.Append(String.Format("        AND NumVend_Rec     = {0}", numVenda))
                sql = cmd.ToString

            Catch ex As Exception
                Throw
            End Try

            Return sql
        End Function

        Public Function RetornarSQLInsertRecebidasParaContasReceberHist(empresa As Short, obra As String, numVenda As Integer, ConsultaProxNumHist As String, numNovaVenda As Integer) As String
            Dim sql As String
            Dim cmd As New StringBuilder

            Try

                '-------------------------------------------------------------------------
                'SQL para INSERIR informacoes de Recebidas no Historico de ContasReceberHist 
                '-------------------------------------------------------------------------

                cmd.Clear()
                cmd.Append(" ")
                cmd.Append("INSERT INTO ContasReceberHist ")
                cmd.Append("  (Empresa_prc, Obra_prc, NumVend_prc, NumVhist_prc, Tipo_Prc, ")
                cmd.Append("  NumParc_Prc, NumParcGer_Prc, Data_Prc, Valor_Prc, Origem_Prc, ")
                cmd.Append("  DataPror_Prc, ComoParc_Prc, JurosParc_Prc, Cliente_Prc, IdxReaj_Prc, ")
                cmd.Append("  AmortParc_Prc, BegEndParc_Prc, DtIdxParc_Prc, DtJurParc_Prc, TotParc_Prc, ")
                cmd.Append("  DtParc_Prc, ValorResiduo_Prc, GrupoIdx_Prc, GrupoParc_Prc, StatusCbr_Prc, ")
                cmd.Append("  Cap_Prc, CapCorrecaoAtr_Prc, CapDescontoCusta_prc, CapDescontoAntec_Prc, CapDesconto_Prc, ")
                cmd.Append("  CapAcrescimo_Prc, CapJurosAtr_Prc, CapMulta_Prc, CapCorrecao_Prc, CapJuros_Prc, ")
                cmd.Append("  CapTaxaBol_prc, ValorTaxaBol_prc, OrigemCusta_prc, CobrarMulta_prc, CobrarJurosAtr_prc, ")
                cmd.Append("  CobrarTxAdm_prc, CobrarImposto_prc, CobrarCorrecao_prc, CobrarCPMF_prc, RepassarLocador_prc, ")
                cmd.Append("  ValDescontoCusta_prc, ValDescontoImposto_prc, TotParcGrupo_prc, NumCtp_prc, Status_Prc, ")
                cmd.Append("  Anexos_Prc, DataCad_Prc, DtJurosComJuros_prc, Obs_prc, CapRepasse_prc, NumeroBanco_prc, ContaBanco_prc, ")
                cmd.Append("  NumPcb_prc, DataSegJuros_prc, PorcSegJuros_prc, CarenciaAtraso_prc, CarenciaAtrasoCorrecao_prc, CobrarJurosProRata_prc,")
                cmd.Append("  TipoSeguro_prc, CobrarJurosProRataPrimeiroMes_prc, CapDescontoCondicional_prc, DataIniPeriodoAluguel_prc, Renegociada_prc, NumMdrPreferencial_prc")
                cmd.Append("   )")
                cmd.Append(String.Format(" SELECT {0},", empresa))
                cmd.Append(String.Format("     '{0}',", Replace(obra, "'", "''")))
                cmd.Append(String.Format("     {0},", numVenda))
                cmd.Append(String.Format("     {0} AS NumVhist,", ConsultaProxNumHist))
                cmd.Append("     Tipo_Rec,")
                cmd.Append("     NumParc_Rec,")
                cmd.Append("     NumParcGer_Rec,")
                cmd.Append("     DataVenci_Rec,")
                cmd.Append("     Valor_Rec + ValorConf_Rec,")
                cmd.Append("     OrigParc_Rec,")
                cmd.Append("     DataVenci_Rec,")
                cmd.Append("     ComoParc_Rec,")
                cmd.Append("     JurosParc_Rec,")
                cmd.Append("     Cliente_Rec,")
                cmd.Append("     IdxReaj_Rec,")
                cmd.Append("     AmortParc_Rec,")
                cmd.Append("     BegEndParc_Rec,")
                cmd.Append("     DtIdxParc_Rec,")
                cmd.Append("     DtJurParc_Rec,")
                cmd.Append("     TotParc_Rec,")
                cmd.Append("     DtParc_Rec,")
                cmd.Append("     ValorResiduo_Rec,")
                cmd.Append("     GrupoIdx_Rec,")
                cmd.Append("     GrupoParc_Rec,")
                cmd.Append("     null,")
                cmd.Append("     Cap_Rec,")
                cmd.Append("     CapCorrecaoAtr_Rec,")
                cmd.Append("     CapDescontoCusta_rec,")
                cmd.Append("     CapDescontoAntec_Rec,")
                cmd.Append("     CapDesconto_Rec,")
                cmd.Append("     CapAcrescimo_Rec,")
                cmd.Append("     CapJurosAtr_Rec,")
                cmd.Append("     CapMulta_Rec,")
                cmd.Append("     CapCorrecao_Rec,")
                cmd.Append("     CapJuros_Rec,")
                cmd.Append("     CapTaxaBol_Rec,")
                cmd.Append("     VlTaxaBol_Rec,")
                cmd.Append("     OrigemCusta_Rec,")
                cmd.Append("     CobrarMulta_rec,")
                cmd.Append("     CobrarJurosAtr_rec,")
                cmd.Append("     CobrarTxAdm_rec,")
                cmd.Append("     CobrarImposto_rec,")
                cmd.Append("     CobrarCorrecao_rec,")
                cmd.Append("     CobrarCPMF_rec,")
                cmd.Append("     RepassarLocador_rec,")
                cmd.Append("     ValDescontoCusta_rec,")
                cmd.Append("     ValDescontoImposto_rec,")
                cmd.Append("     TotParcGrupo_rec,")
                cmd.Append("     NumCtp_Rec,")
                cmd.Append("     0,")
                cmd.Append("     Anexos_Rec,")
                cmd.Append("     DataCad_Rec,")
                cmd.Append("     DtJurosComJuros_Rec,")
                cmd.Append("     Obs_rec,")
                cmd.Append("     CapRepasse_Rec,")
                cmd.Append("     NumeroBanco_rec,")
                cmd.Append("     ContaBanco_rec,")
                cmd.Append("     NumPcb_rec,")
                cmd.Append("     DataSegJuros_rec,")
                cmd.Append("     PorcSegJuros_rec,")
                cmd.Append("     CarenciaAtraso_rec,")
                cmd.Append("     CarenciaAtrasoCorrecao_rec,")
                cmd.Append("     CobrarJurosProRata_rec,")
                cmd.Append("     TipoSeguro_rec,")
                cmd.Append("     CobrarJurosProRataPrimeiroMes_rec,")
                cmd.Append("     CapDescontoCondicional_rec,")
                cmd.Append("     DataIniPeriodoAluguel_rec,")
                cmd.Append("     0,")
                cmd.Append("     NumMdrPreferencial_rec")
                cmd.Append(" FROM   Recebidas")
                cmd.Append(String.Format(" WHERE  Empresa_rec         = {0}", empresa))
                cmd.Append(String.Format("        AND Obra_Rec        = '{0}'", Replace(obra, "'", "''")))
                cmd.Append(String.Format("        AND NumVend_Rec     = {0}", numNovaVenda))

                sql = cmd.ToString

            Catch ex As Exception
                Throw
            End Try

            Return sql
        End Function

        Public Function RetornarSQLInsertRecebePgtoDivHist(empresa As Short, obra As String, numVenda As Integer, ConsultaProxNumHist As String) As String
            Dim sql As String
            Dim cmd As New StringBuilder


            Try

                '-------------------------------------------------------------------------
                'SQL para INSERIR informacoes de RecebePgtoDiv no Historico
                '-------------------------------------------------------------------------
                cmd.Clear()

                cmd.Append(" INSERT INTO RecebePgtoDivHist")
                cmd.Append("   (")
                cmd.Append("     NumVhist_rpd,")
                cmd.Append("     Empresa_Rpd,")
                cmd.Append("     PercentValor_Rpd,")
                cmd.Append("     NumReceb_Rpd,")
                cmd.Append("     PercentPrinc_Rpd,")
                'A chave de RecebePgtoDiv é (TerminalDoc, SeqDoc, Empresa, NumReceb, TipoRpg, NumParc, NumCont)
                'Evitando erro na versao nova do web retirei o TerminalDoc e SeqDoc que foram retirados nas atualizacoes mais recentes
                cmd.Append("     TipoRpg_Rpd,")
                cmd.Append("     PercentCorr_Rpd,")
                cmd.Append("     NumCont_Rpd,")
                cmd.Append("     PercentJurComp_Rpd,")
                cmd.Append("     NumParc_Rpd,")
                cmd.Append("     PercentJurAtr_Rpd,")
                cmd.Append("     NumVend_Rpd,")
                cmd.Append("     PercentMultaAtr_Rpd,")
                cmd.Append("     Obra_Rpd,")
                cmd.Append("     PercentAcres_Rpd,")
                cmd.Append("     ParcType_Rpd,")
                cmd.Append("     PercentDesc_Rpd,")
                cmd.Append("     Tipo_Rpd,")
                cmd.Append("     Cap_Rpd,")
                cmd.Append("     NumParcGer_Rpd,")
                cmd.Append("     PercentCorrAtr_Rpd,")
                cmd.Append("     CapCorrecaoAtr_Rpd,")
                cmd.Append("     CapJuros_Rpd,")
                cmd.Append("     CapCorrecao_Rpd,")
                cmd.Append("     CapMulta_Rpd,")
                cmd.Append("     CapJurosAtr_Rpd,")
                cmd.Append("     CapAcrescimo_Rpd,")
                cmd.Append("     CapDesconto_Rpd,")
                cmd.Append("     PercentDescAntec_Rpd,")
                cmd.Append("     CapDescontoAntec_Rpd,")
                cmd.Append("     PercentJurCompEmb_Rpd,")
                cmd.Append("     PercentCorrEmb_Rpd,")
                cmd.Append("     PercentTaxaBol_Rpd,")
                cmd.Append("     CapTaxaBol_Rpd,")
                cmd.Append("     ObraFiscal_Rpd,")
                cmd.Append("     PercentDescontoCusta_Rpd,")
                cmd.Append("     CapDescontoCusta_Rpd,")
                cmd.Append("     PercentDescontoImposto_Rpd,")
                cmd.Append("     HistLancRec_Rpd,")
                cmd.Append("     CapRepasse_Rpd,")
                cmd.Append("     DataContabil_Rpd,")
                cmd.Append("     ValorPrincipalPrice_rpd,")
                cmd.Append("     ValorJurosPrice_rpd,")
                cmd.Append("     CapDescontoCondicional_rpd,")
                cmd.Append("     PercentDescontoCondicional_rpd,")
                cmd.Append("     BancoDep_Rpd,")
                cmd.Append("     DataDep_Rpd,")
                cmd.Append("     AgenciaDep_Rpg,")
                cmd.Append("     ContaDep_Rpg,")
                cmd.Append("     DataConciliacao_Rpd, ")
                cmd.Append("     NumMdr_Rpd")
                cmd.Append("   )")
                cmd.Append(String.Format(" SELECT {0}    AS Historico,", ConsultaProxNumHist))
                cmd.Append("        Empresa_Rpd,")
                cmd.Append("        PercentValor_Rpd,")
                cmd.Append("        NumReceb_Rpd,")
                cmd.Append("        PercentPrinc_Rpd,")
                cmd.Append("        TipoRpg_Rpd,")
                cmd.Append("        PercentCorr_Rpd,")
                cmd.Append("        NumCont_Rpd,")
                cmd.Append("        PercentJurComp_Rpd,")
                cmd.Append("        NumParc_Rpd,")
                cmd.Append("        PercentJurAtr_Rpd,")
                cmd.Append("        NumVend_Rpd,")
                cmd.Append("        PercentMultaAtr_Rpd,")
                cmd.Append("        Obra_Rpd,")
                cmd.Append("        PercentAcres_Rpd,")
                cmd.Append("        ParcType_Rpd,")
                cmd.Append("        PercentDesc_Rpd,")
                cmd.Append("        Tipo_Rpd,")
                cmd.Append("        Cap_Rpd,")
                cmd.Append("        NumParcGer_Rpd,")
                cmd.Append("        PercentCorrAtr_Rpd,")
                cmd.Append("        CapCorrecaoAtr_Rpd,")
                cmd.Append("        CapJuros_Rpd,")
                cmd.Append("        CapCorrecao_Rpd,")
                cmd.Append("        CapMulta_Rpd,")
                cmd.Append("        CapJurosAtr_Rpd,")
                cmd.Append("        CapAcrescimo_Rpd,")
                cmd.Append("        CapDesconto_Rpd,")
                cmd.Append("        PercentDescAntec_Rpd,")
                cmd.Append("        CapDescontoAntec_Rpd,")
                cmd.Append("        PercentJurCompEmb_Rpd,")
                cmd.Append("        PercentCorrEmb_Rpd,")
                cmd.Append("        PercentTaxaBol_Rpd,")
                cmd.Append("        CapTaxaBol_Rpd,")
                cmd.Append("        ObraFiscal_Rpd,")
                cmd.Append("        PercentDescontoCusta_Rpd,")
                cmd.Append("        CapDescontoCusta_Rpd,")
                cmd.Append("        PercentDescontoImposto_Rpd,")
                cmd.Append("        HistLancRec_Rpd,")
                cmd.Append("        CapRepasse_Rpd,")
                cmd.Append("        DataContabil_Rpd,")
                cmd.Append("        ValorPrincipalPrice_rpd,")
                cmd.Append("        ValorJurosPrice_rpd,")
                cmd.Append("        CapDescontoCondicional_rpd,")
                cmd.Append("        PercentDescontoCondicional_rpd,")
                cmd.Append("        RecebePgto.BancoDep_Rpg            BancoDep_Rpd,")
                cmd.Append("        RecebePgto.DataDep_Rpg             DataDep_Rpd,")
                cmd.Append("        RecebePgto.AgenciaDep_Rpg          AgenciaDep_Rpg,")
                cmd.Append("        RecebePgto.ContaDep_Rpg            ContaDep_Rpg,")
                cmd.Append("        RecebePgto.DataConciliacao_Rpg     DataConciliacao_Rpd,")
                cmd.Append("        NumMdr_Rpd ")
                cmd.Append(" FROM   RecebePgtoDiv")
                cmd.Append("        INNER JOIN RecebePgto")
                cmd.Append("             ON  RecebePgtoDiv.Empresa_Rpd = RecebePgto.Empresa_rpg")
                cmd.Append("             AND RecebePgtoDiv.NumReceb_Rpd = RecebePgto.NumReceb_Rpg")
                cmd.Append("             AND RecebePgtoDiv.TipoRpg_Rpd = RecebePgto.Tipo_Rpg")
                cmd.Append("             AND RecebePgtoDiv.NumCont_Rpd = RecebePgto.NumCont_Rpg")
                cmd.Append("             AND RecebePgto.Status_Rpg = RecebePgto.Status_Rpg")
                cmd.Append("        LEFT JOIN Depositos")
                cmd.Append("             ON  RecebePgto.Empresa_Rpg = Depositos.Empresa_dep")
                cmd.Append("             AND RecebePgto.NumDep_Rpg = Depositos.Numero_Dep")
                cmd.Append("             AND RecebePgto.BancoDep_Rpg = Depositos.Banco_Dep")
                cmd.Append("             AND RecebePgto.ContaDep_Rpg = Depositos.Conta_Dep")
                cmd.Append(String.Format(" WHERE  Empresa_Rpd = {0}", empresa))
                cmd.Append(String.Format("        AND Obra_Rpd = '{0}'", Replace(obra, "'", "''")))
                cmd.Append(String.Format("        AND NumVend_Rpd = {0}", numVenda))
                cmd.Append(" ")

                sql = cmd.ToString

            Catch ex As Exception
                Throw
            End Try


            Return sql
        End Function

        Public Function RetornarSQLInsertPlanoIndexadorHist(empresa As Short, obra As String, numVenda As Integer, ConsultaProxNumHist As String) As String
            Dim sql As String
            Dim cmd As New StringBuilder

            Try

                '-------------------------------------------------------------------------
                'SQL para INSERIR informacoes de PlanoIndexadorHist no Historico
                '-------------------------------------------------------------------------
                With cmd
                    .Clear()
                    .Append("INSERT INTO PlanoIndexadorHist ")
                    .Append("     (Empresa_pidxh, ObraVen_pidxh, NumVen_pidxh, Data_pidxh,")
                    .Append("      IdxReaj_pidxh, GrupoIdx_pidxh, NumVhist_pidxh) ")
                    .Append(" SELECT Empresa_pidx, ObraVen_pidx, NumVen_pidx, Data_pidx, IdxReaj_pidx, GrupoIdx_pidx, " & ConsultaProxNumHist)
                    .Append(" FROM PlanoIndexador ")
                    .Append(" WHERE Empresa_pidx = " & empresa)
                    .Append("     AND ObraVen_pidx = '" & Replace(obra, "'", "''") & "'")
                    .Append("     AND NumVen_pidx = " & numVenda)
                End With

                sql = cmd.ToString

            Catch ex As Exception
                Throw
            End Try


            Return sql
        End Function

        Public Function RetornarSQLInsertVendaDescontoImpostoHist(empresa As Short, obra As String, numVenda As Integer, ConsultaProxNumHist As String) As String
            Dim sql As String
            Dim cmd As New StringBuilder

            Try
                'SMS 013744 - Divisão Notas para Circular Descontos
                '-------------------------------------------------------------------------
                'SQL para INSERIR informacoes de VendaDescontoImpostoHist no Historico
                '-------------------------------------------------------------------------
                With cmd
                    .Clear()
                    .Append(" INSERT INTO VendaDescontoImpostoHist")
                    .Append("      (Empresa_vdih, Obra_vdih, NumVend_vdih, NumParc_vdih, ")
                    .Append("      TipoParc_vdih, NumParcGer_vdih, ValBase_vdih, ")
                    .Append("      PorcImposto_vdih,  ValImposto_vdih, CAP_vdih, NumVhist_vdih, HistLanc_vdih, TipoImposto_vdih )")
                    .Append(" SELECT Empresa_vdi, Obra_vdi, NumVend_vdi, NumParc_vdi, ")
                    .Append("       TipoParc_vdi, NumParcGer_vdi, ValBase_vdi, ")
                    .Append("       PorcImposto_vdi, ValImposto_vdi, CAP_vdi, " + ConsultaProxNumHist + ", HistLanc_vdi, TipoImposto_vdi")
                    .Append(" FROM VendaDescontoImposto")
                    .Append(" WHERE Empresa_vdi = " & empresa)
                    .Append("      AND Obra_vdi = '" & Replace(obra, "'", "''") & "'")
                    .Append("      AND NumVend_vdi = " & numVenda)
                End With

                sql = cmd.ToString

            Catch ex As Exception
                Throw
            End Try

            Return sql
        End Function

        Public Function RetornarSQLInsertVinculoNotaVendaParcelaHist(empresa As Short, obra As String, numVenda As Integer, ConsultaProxNumHist As String) As String
            Dim sql As String
            Dim cmd As New StringBuilder


            Try

                '-------------------------------------------------------------------------
                'SQL para INSERIR informacoes de VinculoNotaVendaParcelaHist no Historico
                '-------------------------------------------------------------------------
                With cmd
                    .Clear()
                    .Append(" INSERT INTO VinculoNotaVendaParcelaHist")
                    .Append("      (Empresa_vnvp, ObraVend_vnvp, NumVend_vnvp, ")
                    .Append("      NumParc_vnvp, TipoParc_vnvp, NumParcGer_vnvp, ")
                    .Append("      UsrCad_vnvp,  DataCad_vnvp, NumNF_vnvp, NumVhist_vnvp )")
                    .Append(" SELECT Empresa_vnvp, ObraVend_vnvp, NumVend_vnvp,")
                    .Append("        NumParc_vnvp, TipoParc_vnvp, NumParcGer_vnvp, ")
                    .Append("       UsrCad_vnvp, DataCad_vnvp, NumNF_vnvp, " + ConsultaProxNumHist)
                    .Append(" FROM VinculoNotaVendaParcela ")
                    .Append(" INNER JOIN ContasReceber ")
                    .Append("   ON Empresa_prc = Empresa_vnvp ")
                    .Append("   AND Obra_Prc = ObraVend_vnvp")
                    .Append("   AND NumVend_prc = NumVend_vnvp")
                    .Append("   AND NumParc_Prc = NumParc_vnvp")
                    .Append("   AND NumParcGer_Prc = NumParcGer_vnvp")
                    .Append("   AND Tipo_Prc = TipoParc_vnvp")
                    .Append(" WHERE Empresa_vnvp = " & empresa)
                    .Append("      AND ObraVend_vnvp = '" & Replace(obra, "'", "''") & "'")
                    .Append("      AND NumVend_vnvp = " & numVenda)
                End With

                sql = cmd.ToString

            Catch ex As Exception
                Throw
            End Try


            Return sql
        End Function

#End Region

    End Class
