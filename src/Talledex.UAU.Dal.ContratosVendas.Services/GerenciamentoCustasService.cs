/*
 * Serves as the SQL Server data layer for court-cost installments on sales: it checks company
 * settings, open and received installments and sale status, deletes cost records, and copies a
 * sale's rows into their received counterparts. Every Dapper call passes the UAUTransaction
 * received through the constructor, so reads, deletes and updates run inside the caller's
 * transaction and see its uncommitted changes. Moving a sale to the received side is done in
 * pairs: a Retornar* method loads the source row (Vendas, VendaClientes, VendasLogParc,
 * ItensVenda), and the matching Incluir* method maps it field by field and hands it to the
 * inherited Insert. Most queries read both the open tables (Vendas, ItensVenda, ContasReceber) and
 * the received ones (VendasRecebidas, ItensRecebidas, Recebidas) through UNION or UNION ALL, so a
 * sale is found wherever it currently lives.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Dapper;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Contracts.Entities;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.ContratosVendas.Services.SqlServer
{
    [SqlServerName]
    public class GerenciamentoCustasService : UauSqlServiceBase, IGerenciamentoCustasService
    {
        /// <summary>
        /// The transaction is handed to the base class, which supplies UAUConnection and
        /// UAUTransaction for every query below; callers must keep the transaction open for as long
        /// as they use this service.
        /// </summary>
        public GerenciamentoCustasService(IDbTransaction transaction) : base(transaction)
        {
        }

        /// <summary>
        /// Reads the company's WMntParcEmBanco setting and reports whether it is switched on; a
        /// missing setting row yields false.
        /// </summary>
        public bool RetornaConfigParcelaBanco(short empresa)
        {
            const string configuracao = "WMntParcEmBanco";
            var query = string.Empty;
            // The CASE turns only the exact value 'Não' into FALSE; any other value, including
            // NULL (which fails the equality test and falls into ELSE), becomes TRUE. NOLOCK means
            // the read can see uncommitted rows from other sessions.
            query = @"SELECT TOP 1 CASE WHEN Valor_cfg = 'Não' THEN 'FALSE' ELSE 'TRUE' END As PossuiConfiguracao FROM ConfigEmpresas WITH (NOLOCK) WHERE ConfigEmpresas.Configuracao_cfg = @Configuracao AND CodEmp_cfg = @Empresa ";
            var dadosRetorno = UAUConnection.Query(query, new { Configuracao = configuracao, Empresa = empresa  }, UAUTransaction);

            // The dynamic row exposes the alias PossuiConfiguracao; when no row matches, Any over
            // the empty list returns false, so absence counts the same as 'Não'.
            return dadosRetorno.ToList().Any(x => x.PossuiConfiguracao == "TRUE");
        }


        /// <summary>
        /// Returns true only when the sale has no installment at all in ContasReceber for the given
        /// company, work and sale number; one or more rows give false.
        /// </summary>
        public bool RetornaParcelaCustasRecebidasExiste(short empresa, string obra, int venda)
        {
            var query = string.Empty;

            // COUNT(*) always yields exactly one row, so the result list is never empty and the
            // decision rests entirely on whether Total is zero.
            query = @"SELECT COUNT(*) AS Total FROM (  SELECT ContasReceber.NumParc_Prc
                                                         FROM ContasReceber
                                                        WHERE (NumVend_Prc = @NumeroVenda) AND 
                                                             (Obra_Prc = @Obra) AND
                                                             (Empresa_Prc = @Empresa)
                                                     ) Tabela ";
            var dadosRetorno = UAUConnection.Query(query, new { Empresa = empresa, Obra = obra, NumeroVenda = venda }, UAUTransaction);

            // Example: two open installments give Total = 2, so Any(Total == 0) is false; no
            // installments give Total = 0 and the method returns true.
            return dadosRetorno.ToList().Any(x => x.Total == 0);
        }

        /// <summary>
        /// Returns true when the sale has no received installment in Recebidas that is also tied to
        /// a VendasRecebidas row; any such row makes it false.
        /// </summary>
        public bool RetornarVendasRecebidas(short empresa, string obra, int venda)
        {
            var query = string.Empty;

            // The inner join means a Recebidas row counts only when the sale also exists in
            // VendasRecebidas with the same company, work and number.
            query = @" SELECT Recebidas.NumParc_rec   FROM Recebidas        INNER JOIN VendasRecebidas ON Recebidas.Empresa_rec = Empresa_Vrec AND
										                                      Recebidas.Obra_rec = Obra_Vrec AND   
								                                              Recebidas.NumVend_rec = Num_Vrec   WHERE (NumVend_rec = @NumeroVenda)   AND (Obra_rec = @Obra)   AND (Empresa_rec = @Empresa)";

            var dadosRetorno = UAUConnection.Query(query, new { Empresa = empresa, Obra = obra, NumeroVenda = venda }, UAUTransaction).ToList();

            if(dadosRetorno.Count == 0)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// Returns the sale's status code, looking first in Vendas and also in VendasRecebidas, or
        /// 0 when the sale is in neither table.
        /// </summary>
        public int RetornarTipoVenda(short empresa, string obra, int venda)
        {
            var query = string.Empty;

            // Each branch takes at most one row, and UNION (not UNION ALL) drops duplicates, so
            // equal statuses in both tables collapse into one row while different statuses yield
            // two rows in no guaranteed order.
            query = @" SELECT TOP 1 Status_Ven AS StatusVenda
  FROM Vendas
  WHERE Empresa_Ven = @Empresa AND
        Obra_Ven =  @Obra AND
        Num_Ven = @NumeroVenda

  UNION 
  
  SELECT TOP 1 Status_VRec AS StatusVenda
  FROM VendasRecebidas
  WHERE Empresa_VRec = @Empresa AND
        Obra_VRec =  @Obra AND
        Num_VRec = @NumeroVenda ";

            var dadosRetorno = UAUConnection.Query(query, new {Empresa = empresa, Obra = obra, NumeroVenda = venda }, UAUTransaction).ToList();

            if (dadosRetorno.Count > 0)
            { 
                // StatusVenda is read from a dynamic row and converted to int at runtime; only the
                // first returned row is used.
                return dadosRetorno[0].StatusVenda;
            }

            return 0;
        }

        /// <summary>
        /// Runs the given SQL text as is, with no parameters, inside the current transaction, and
        /// returns true when it yields at least one row.
        /// </summary>
        public bool ExecutaQuery(string strQuery)
        {
            var dadosRetorno = UAUConnection.Query(strQuery, null, UAUTransaction).ToArray(); 

            return dadosRetorno.Length > 0;
        }

        /// <summary>
        /// Loads one open installment of the sale together with the descriptive columns of its cost
        /// type, due type, index, work and company, for building a sale comment.
        /// </summary>
        public List<dynamic> ConsultarDadosComentarioVenda(short empresa, string obra, int venda, int numeroParcela, int numeroGeralParcela)
        {
            // Every join is an inner join, so an installment whose cost type, due type, index,
            // work or company row is missing is not returned; Obra is compared with LIKE, so the
            // caller may pass a pattern.
            var query = @"SELECT TOP 1
                                Obra_Prc, descr_obr, Empresa_prc, Desc_emp, Cliente_prc,
                                Tipo_Prc, NumParc_Prc, NumParcGer_Prc, Valor_Prc, NumVend_prc, 
                                NumCtp_prc, ComoParc_Prc, Descr_Ctp, Descr_tv, IdxReaj_Prc, 
                                Descr_idx, Data_Prc, DtIdxParc_Prc, CobrarJurosAtr_Prc,
                                CobrarMulta_Prc, CobrarCorrecao_Prc, CobrarImposto_Prc, 
                                CobrarCPMF_Prc, CobrarTxAdm_Prc, RepassarLocador_prc,
                                Obs_Prc, CarenciaAtraso_prc, CarenciaAtrasoCorrecao_prc,
                                CobrarJurosProRata_prc, CobrarJurosProRataPrimeiroMes_prc
                                FROM ContasReceber
                                inner join CustasTipo ON ContasReceber.NumCtp_prc = CustasTipo.Num_Ctp
                                INNER JOIN TipoVenc ON ContasReceber.ComoParc_Prc = TipoVenc.cod_tv
                                INNER JOIN Indices ON ContasReceber.IdxReaj_Prc = Indices.Cod_idx 
                                Inner join obras on ContasReceber.Obra_Prc = obras.cod_obr
                                inner join empresas em on ContasReceber.Empresa_prc = em.Codigo_emp
                                WHERE Obra_Prc LIKE @Obra AND Empresa_prc = @Empresa AND NumParc_Prc = @NumeroParcela 
                                AND NumParcGer_Prc = @NumeroParcelaGeral AND NumVend_prc = @NumeroVenda";


            var validaRetorno =
                UAUConnection.Query(query, new { Empresa = empresa, Obra = obra, NumeroVenda = venda, NumeroParcela = numeroParcela, NumeroParcelaGeral = numeroGeralParcela }, UAUTransaction)
                    .ToList();

            // The list holds zero or one dynamic row because of TOP 1; an empty list means no
            // installment matched all five keys.
            return validaRetorno;
        }

        public void IncluirDadosVendaRecebida(short empresa, string obra, int venda)
        {
            var query = string.Empty;

            query = @"SELECT VendasRecebidas.Num_VRec FROM VendasRecebidas " +
                              "WHERE Num_VRec = @NumeroVenda AND" +
                              " Obra_VRec = @Obra AND" +
                              " Empresa_VRec = @Empresa ";

            var dados = UAUConnection.Query(query, new { Empresa = empresa, Obra = obra, NumeroVenda = venda }, UAUTransaction).ToList().Count;
        }

        /// <summary>
        /// Deletes the links between one cost installment and payment processes in
        /// VincCustasParcProc, returning true when at least one row was removed and false when none
        /// matched.
        /// </summary>
        public bool ExcluirProcessoPagamentoCusta(short empresa, string obra, int venda, int numParc, int numParcGer, string tipoParcela)
        {
            var query = string.Empty;

            // All six keys must match, including the installment type, so rows of the same
            // installment number with another type are left untouched.
            query = @"DELETE FROM VincCustasParcProc WHERE EmpresaCus_vcp = @Empresa AND ObraCus_vcp = @Obra AND NumVendCus_vcp = @NumeroVenda AND
                       TipoParcCus_vcp = @TipoParcela AND NumParcCus_vcp = @NumeroParcela AND NumParcGerCus_vcp = @NumeroParcelaGeral";

            var validaRetorno = UAUConnection.Execute(query, new { Empresa = empresa, Obra = obra, NumeroVenda = venda, NumeroParcela = numParc, NumeroParcelaGeral = numParcGer,
                TipoParcela= tipoParcela}, UAUTransaction);

            return validaRetorno > 0;
        }

        /// <summary>
        /// Deletes the discounts recorded in DescontoCustas for one cost installment; true means at
        /// least one row was removed.
        /// </summary>
        public bool ExcluirDescontoParcelaCusta(short empresa, string obra, int venda, int numParc, int numParcGer, string tipoParcela)
        {
            var query = string.Empty;

            query = @"DELETE FROM DescontoCustas WHERE Empresa_Dct = @Empresa AND Obra_Dct = @Obra AND NumVend_Dct = @NumeroVenda AND
                       Tipo_Dct = @TipoParcela AND NumParc_Dct = @NumeroParcela AND NumParcGer_Dct = @NumeroParcelaGeral";

            var validaRetorno = UAUConnection.Execute(query, new
            {
                Empresa = empresa, Obra = obra, NumeroVenda = venda, NumeroParcela = numParc, NumeroParcelaGeral = numParcGer,
                TipoParcela = tipoParcela
            }, UAUTransaction);

            return validaRetorno > 0;
        }

        /// <summary>
        /// Deletes the extensions of one installment from Prorrogacoes, which are found through a
        /// composite text key rather than separate columns; true when at least one row was removed.
        /// </summary>
        public bool ExlcuirProrrogacoes(short empresa, string obra, int venda, int numParc, int numParcGer, string tipoParcela)
        {
            var query = string.Empty;

            // The key joins sale, installment, work, type and general installment with hyphens,
            // e.g. venda 12, numParc 3, obra "OB01", tipo "P", numParcGer 1 give "12-3-OB01-P-1".
            var chave = venda + "-" + numParc + "-" + obra + "-" + tipoParcela + "-";

            // The general installment number is appended last, after the trailing hyphen built on
            // the previous line.
            chave += numParcGer;

            // LIKE is used with the key as built and no wildcard is appended, so it matches the
            // full key; the company filter is applied separately because the key does not contain
            // it.
            query = "DELETE Prorrogacoes FROM Prorrogacoes WHERE Prorrogacoes.Chave_ProR LIKE @Chave " +
                    "  AND Prorrogacoes.Empresa_ProR = @Empresa";

            var dadosRetorno = UAUConnection.Execute(query, new { Chave = chave, Empresa = empresa }, UAUTransaction);

            return dadosRetorno > 0;
        }

        /// <summary>
        /// Copies every field of an open sale into a new VendasRecebidas object, one column to its
        /// counterpart; the only conversion is narrowing the company code to short.
        /// </summary>
        private IVendasRecebidas MapVendaParaVendaRecebida(IVendas venda)
        {
            // Fields of VendasRecebidas not listed here keep their default values, so any new
            // column added to both tables must also be added to this initializer to be carried
            // over.
            return new VendasRecebidas()
            {
                Empresa_vrec = (short)venda.Empresa_ven,
                Num_VRec = venda.Num_Ven,
                Obra_VRec = venda.Obra_Ven,
                Contrato_VRec = venda.Contrato_Ven,
                Vendedor_VRec = venda.Vendedor_Ven,
                Cliente_VRec = venda.Cliente_Ven,
                ValorTot_VRec = venda.ValorTot_Ven,
                Juros_VRec = venda.Juros_Ven,
                Multa_VRec = venda.Multa_Ven,
                Desconto_VRec = venda.Desconto_Ven,
                User_VRec = venda.User_Ven,
                IntExt_VRec = venda.IntExt_Ven,
                Data_VRec = venda.Data_Ven,
                Status_VRec = venda.Status_Ven,
                UserStatus_VRec = venda.UserStatus_Ven,
                Acrescimo_VRec = venda.Acrescimo_Ven,
                PlanoIndexador_VRec = venda.PlanoIndexador_Ven,
                JurContrato_VRec = venda.JurContrato_ven,
                Adiantamento_VRec = venda.Adiantamento_ven,
                StatusEscritura_VRec = venda.StatusEscritura_Ven,
                StatusCobranca_VRec = venda.StatusCobranca_Ven,
                VlrCorretagem_VRec = venda.VlrCorretagem_Ven,
                VlrLiberarCorretor_VRec = venda.VlrLiberarCorretor_Ven,
                ReajusteAnual_VRec = venda.ReajusteAnual_Ven,
                GerarResiduo_VRec = venda.GerarResiduo_Ven,
                CarenciaAtraso_VRec = venda.CarenciaAtraso_Ven,
                RetroagirIdx_VRec = venda.RetroagirIdx_Ven,
                DataBaseResiduo_Vrec = venda.DataBaseResiduo_Ven,
                CorrecaoAtr_VRec = venda.CorrecaoAtr_Ven,
                CorrecaoProRata_VRec = venda.CorrecaoProRata_Ven,
                Anexos_Vrec = venda.Anexos_ven,
                DataCessao_Vrec = venda.DataCessao_Ven,
                DataCancel_Vrec = venda.DataCancel_Ven,
                CodDvg_Vrec = venda.CodDvg_Ven,
                NumFin_Vrec = venda.NumFin_Ven,
                AniversarioContr_Vrec = venda.AniversarioContr_Ven,
                CobrarTaxaBol_Vrec = venda.CobrarTaxaBol_Ven,
                DataCad_Vrec = venda.DataCad_Ven,
                AlmoxCentral_Vrec = venda.AlmoxCentral_Ven,
                ObraFiscal_Vrec = venda.ObraFiscal_Ven,
                TipoVenda_VRec = venda.TipoVenda_Ven,
                DiaRepasse_VRec = venda.DiaRepasse_Ven,
                ValProvisaoCurto_Vrec = venda.ValProvisaoCurto_Ven,
                ValProvisaoLongo_VRec = venda.ValProvisaoLongo_Ven,
                CapProvisaoCurto_Vrec = venda.CapProvisaoCurto_Ven,
                CapProvisaoLongo_Vrec = venda.CapProvisaoLongo_Ven, 
                CarenciaAtrasoCorrecao_Vrec = venda.CarenciaAtrasoCorrecao_ven,
                AntecipaCorrecao_Vrec = venda.AntecipaCorrecao_ven,
                CobrarJurosRecPosChave_Vrec = venda.CobrarJurosRecPosChave_ven,
                DataIniContrato_Vrec = venda.DataIniContrato_Ven,
                DataFimContrato_Vrec = venda.DataFimContrato_Ven,
                TipoFianca_vrec = venda.TipoFianca_ven,
                Txt1Fianca_vrec = venda.Txt1Fianca_ven,
                Txt2Fianca_vrec = venda.Txt2Fianca_ven,
                Txt3Fianca_vrec = venda.Txt3Fianca_ven,
                DataFianca_vrec = venda.DataFianca_ven,
                ValFianca_vrec = venda.ValFianca_ven,
                NomeSegIncendio_vrec = venda.NomeSegIncendio_ven,
                ApoliceSegIncendio_vrec = venda.ApoliceSegIncendio_ven,
                ValSegIncendio_vrec = venda.ValSegIncendio_ven,
                DataVencSegIncendio_vrec = venda.DataVencSegIncendio_ven,
                MultaFracionada_Vrec = venda.MultaFracionada_ven,
                AntecipaJurosLinear_vrec = venda.AntecipaJurosLinear_ven,
                ValDescontoImposto_vrec = venda.ValDescontoImposto_ven,
                PeriodoMesReajuste_vrec = venda.PeriodoMesReajuste_ven,
                HistLanc_vrec = venda.HistLanc_ven,
                HistLancRec_vrec = venda.HistLancRec_ven,
                HistLancJurosCorrecao_vrec = venda.HistLancJurosCorrecao_ven,
                ZerarCorrecaoNegativa_vrec = venda.ZerarCorrecaoNegativa_ven,
                JuroAtrasoMensal_vrec = venda.JuroAtrasoMensal_ven,
                CorrecaoCrescente_VRec = venda.CorrecaoCrescente_ven,
                SPEDPisCofins_vrec = venda.SPEDPisCofins_ven,
                CorrecaoAtrasoPerson_vrec = venda.CorrecaoAtrasoPerson_ven,
                ContratoCEF_vrec = venda.ContratoCEF_ven,
                Atividade_vrec = venda.Atividade_ven,
                ValProvisaoCurtoBaixa_vrec = venda.ValProvisaoCurtoBaixa_ven,
                ValProvisaoLongoBaixa_vrec = venda.ValProvisaoLongoBaixa_ven,
                ValProvisaoCurtoCessao_vrec = venda.ValProvisaoCurtoCessao_ven,
                ValProvisaoLongoCessao_vrec = venda.ValProvisaoLongoCessao_ven,
                CapProvisaoCurtoBaixa_vrec = venda.CapProvisaoCurtoBaixa_ven,
                CapProvisaoLongoBaixa_vrec = venda.CapProvisaoLongoBaixa_ven,
                HistLancBaixaProvisao_vrec = venda.HistLancBaixaProvisao_ven,
                Validador_vrec = venda.Validador_ven,
                JurosAnual_vrec = venda.JurosAnual_ven,
                PeriodoMesJuros_vrec = venda.PeriodoMesJuros_ven,
                ValPrestServico_vrec = venda.ValPrestServico_ven,
                AnteciparCorrecaoProxPer_vrec = venda.AnteciparCorrecaoProxPer_ven,
                RET_vrec = venda.RET_ven,
                NumRet_vrec = venda.NumRet_ven,
                NumCsf_vrec = venda.NumCsf_ven,                
                UtilizarDescUltimaParc_vrec = venda.UtilizarDescUltimaParc_ven
            };
        }

        /// <summary>
        /// Moves a sale's header to the received side by mapping it and inserting the result; the
        /// cast back to the concrete type is needed because the mapper returns the interface.
        /// </summary>
        public void IncluirVendasRecebidas(IVendas venda)
        {
            var vendaRecebida = MapVendaParaVendaRecebida(venda);

            base.Insert((VendasRecebidas)vendaRecebida);
        }

        /// <summary>
        /// Loads the full Vendas row for the sale as the source for IncluirVendasRecebidas; returns
        /// null when the sale is not in Vendas.
        /// </summary>
        public IVendas RetornarVendas(short empresa, string obra, int venda)
        {
            var query = @"SELECT * FROM Vendas WHERE Num_Ven = @Num_Ven AND Obra_Ven = @Obra_Ven AND Empresa_Ven = @Empresa_Ven ";

            return UAUConnection.QueryFirstOrDefault<Vendas>(query, new { Num_Ven = venda, Obra_Ven = obra, Empresa_Ven = empresa }, UAUTransaction);
        }

        /// <summary>
        /// Copies a sale-client link into its received counterpart; the client code is parsed from
        /// text to int, so a non-numeric value throws FormatException and a null value throws
        /// ArgumentNullException.
        /// </summary>
        private IVendaRecClientes MapVendaClienteParaVendaRecCliente(IVendaClientes vendaCliente)
        {
            return new VendaRecClientes
            {
                Empresa_vrc = vendaCliente.Empresa_cven,
                Num_Vrc = vendaCliente.Num_CVen,
                Obra_Vrc = vendaCliente.Obra_CVen,
                Cliente_Vrc = int.Parse(vendaCliente.Cliente_CVen),
                Tipo_Vrc = vendaCliente.Tipo_Cven,
                PorcTitular_Vrc = vendaCliente.PorcTitular_Cven,
                EmiteBoleto_Vrc = vendaCliente.EmiteBoleto_CVen
            };
        }

        /// <summary>
        /// Inserts the received copy of one sale-client link through the inherited Insert.
        /// </summary>
        public void IncluirVendasRecebidasClientes(IVendaClientes vendasCliente)
        {
            var vendaClienteRec = MapVendaClienteParaVendaRecCliente(vendasCliente);

            base.Insert((VendaRecClientes)vendaClienteRec);
        }

        /// <summary>
        /// Returns only the first client row of the sale, in no guaranteed order, or null when
        /// there is none; a sale with several clients gets a single row from this call.
        /// </summary>
        public IVendaClientes RetornarVendaCliente(short empresa, string obra, int venda)
        {
            var query = @"SELECT * FROM VendaClientes WHERE Num_CVen = @Num_Ven AND Obra_CVen = @Obra AND Empresa_CVen = @Empresa ";

            return UAUConnection.QueryFirstOrDefault<VendaClientes>(query, new { Num_Ven = venda, Obra = obra, Empresa = empresa }, UAUTransaction);
        }

        /// <summary>
        /// Copies an installment-plan log row of the sale into the received log type, field by
        /// field with no conversions.
        /// </summary>
        private IVendRecLogParc MapVendRecLogParcParaVendRecLogParc(IVendasLogParc vendLogParc)
        {
            return new VendRecLogParc
            {
                Empresa_vrl = vendLogParc.Empresa_vlp,
                NumVen_Vrl = vendLogParc.NumVen_Vlp,
                Obra_Vrl = vendLogParc.Obra_Vlp,
                NumParam_Vrl = vendLogParc.NumParam_Vlp,
                Tipo_Vrl = vendLogParc.Tipo_Vlp,
                NumParc_Vrl = vendLogParc.NumParc_Vlp,
                Valor_Vrl = vendLogParc.Valor_Vlp,
                Juros_Vrl = vendLogParc.Juros_Vlp,
                Como_Vrl = vendLogParc.Como_Vlp,
                IdxReaj_Vrl = vendLogParc.IdxReaj_Vlp,
                Amort_Vrl = vendLogParc.Amort_Vlp,
                BeginEnd_Vrl = vendLogParc.BeginEnd_Vlp,
                DtParc_Vrl = vendLogParc.DtParc_Vlp,
                DtJuros_Vrl = vendLogParc.DtJuros_Vlp,
                DtReaj_Vrl = vendLogParc.DtReaj_Vlp,
                DtJurosComJuros_Vrl = vendLogParc.DtJurosComJuros_vlp,
                DataSegJuros_vrl = vendLogParc.DataSegJuros_vlp,
                PorcSegJuros_vrl = vendLogParc.PorcSegJuros_vlp,
                CarenciaAtraso_vrl = vendLogParc.CarenciaAtraso_vlp,
                CarenciaAtrasoCorrecao_vrl = vendLogParc.CarenciaAtrasoCorrecao_vlp,
                CobrarJurosProRata_vrl = vendLogParc.CobrarJurosProRata_vlp,
                CobrarJurosProRataPrimeiroMes_vrl = vendLogParc.CobrarJurosProRataPrimeiroMes_Vlp
            };
        }

        /// <summary>
        /// Inserts the received copy of one installment-plan log row through the inherited Insert.
        /// </summary>
        public void IncluirVendasRecebidasLogParc(IVendasLogParc vendLogParc)
        {
            var vendLogParcRec = MapVendRecLogParcParaVendRecLogParc(vendLogParc);

            base.Insert((VendRecLogParc)vendLogParcRec);
        }

        /// <summary>
        /// Returns only the first log row matching the sale, in no guaranteed order, or null when
        /// there is none.
        /// </summary>
        public IVendasLogParc RetornarVendasLogParc(short empresa, string obra, int venda)
        {
            var query = @"SELECT * FROM VendasLogParc WHERE NumVen_Vlp = @Num_Ven AND Obra_Vlp = @Obra AND Empresa_vlp = @Empresa ";

            return UAUConnection.QueryFirstOrDefault<VendasLogParc>(query, new { Num_Ven = venda, Obra = obra, Empresa = empresa }, UAUTransaction);
        }

        /// <summary>
        /// Copies a sale item into its received counterpart; the quantity is cast to decimal, and
        /// the remaining fields are copied without change.
        /// </summary>
        private IItensRecebidas MapItensVendaParaItensRecebidas(IItensVenda itensVenda)
        {
            return new ItensRecebidas
            {
                Empresa_itr = itensVenda.Empresa_itv,
                NumVend_Itr = itensVenda.NumVend_Itv,
                Obra_Itr = itensVenda.Obra_Itv,
                Produto_Itr = itensVenda.Produto_Itv,
                CodPerson_Itr = itensVenda.CodPerson_Itv,
                PrecoProc_Itr = itensVenda.PrecoProc_Itv,
                Qtde_Itr = (decimal)itensVenda.Qtde_Itv,
                Contrato_Itr = itensVenda.Contrato_Itv,
                Item_Itr = itensVenda.Item_Itv,
                ValComissaoDir_itr = itensVenda.ValComissaoDir_Itv,
                PorcentComissao_itr = itensVenda.PorcentComissao_itv,
                PorcentItem_itr = itensVenda.PorcentItem_itv,
                UnicoItemDimob_itr = itensVenda.UnicoItemDimob_itv
            };
        }

        /// <summary>
        /// Inserts the received copy of one sale item through the inherited Insert.
        /// </summary>
        public void IncluirItensRecebidas(IItensVenda itensVenda)
        {
            var itensRecebida = MapItensVendaParaItensRecebidas(itensVenda);

            base.Insert((ItensRecebidas)itensRecebida);
        }

        /// <summary>
        /// Returns only the first item of the sale, in no guaranteed order, or null when the sale
        /// has no items; further items are not returned by this call.
        /// </summary>
        public IItensVenda RetornarItensVenda(short empresa, string obra, int venda)
        {
            var query = @"SELECT * FROM ItensVenda WHERE NumVend_Itv = @Num_Vend AND Obra_Itv = @Obra AND Empresa_itv = @Empresa ";

            return UAUConnection.QueryFirstOrDefault<ItensVenda>(query, new { Num_Vend = venda, Obra = obra, Empresa = empresa }, UAUTransaction);
        }
         
        /// <summary>
        /// Returns the status of the sale from Vendas or VendasRecebidas, limited to sale types 1,
        /// 2 and 5, or null when no row of those types matches.
        /// </summary>
        public string ConsultarStatusVenda(short empresa, string obra, int numVenda)
        {
            var query = @"SELECT Status_Ven FROM Vendas
                                WHERE Vendas.Empresa_ven = @Empresa
                                    AND  Vendas.Obra_Ven = @Obra 
                                    AND  Vendas.Num_Ven = @NumVenda
                                    AND  Vendas.TipoVenda_Ven IN (1,2,5)  
                                UNION ALL 
                                SELECT Status_VRec FROM VendasRecebidas 
                                WHERE  VendasRecebidas.Empresa_vrec = @Empresa 
                                AND  VendasRecebidas.Obra_VRec = @Obra
                                AND  VendasRecebidas.Num_VRec = @NumVenda
                                AND  VendasRecebidas.TipoVenda_VRec IN (1,2,5)";

            // UNION ALL keeps both rows if the sale is in both tables; FirstOrDefault takes
            // whichever comes first, in no guaranteed order.
            return UAUConnection.Query<string>(query, new { Empresa = empresa, Obra = obra, NumVenda = numVenda }, UAUTransaction).FirstOrDefault();
        }

        /// <summary>
        /// Lists the units (product and customization number) attached to the sale's items, whether
        /// the items are still open or already received, with each unit's Vendido_unid value.
        /// </summary>
        public IEnumerable<IUnidadePer> ConsultarStatusPersonalizacao(short empresa, string obra, int numVenda)
        {
            // The inner joins drop items whose unit is missing from UnidadePer, and UNION ALL
            // repeats a unit that appears in both item tables.
            var query = @"SELECT Prod_unid, NumPer_unid, Empresa_unid, Vendido_unid from ItensVenda Item
                            INNER JOIN UnidadePer Unidade 
                            on Item.Empresa_itv = Unidade.Empresa_unid 
                            AND Item.Obra_Itv = Unidade.Obra_unid 
                            AND Item.CodPerson_Itv = Unidade.NumPer_unid
                            AND Item.Produto_Itv = Unidade.Prod_unid
                            WHERE Empresa_itv = @Empresa AND Obra_Itv = @Obra AND NumVend_Itv = @NumVenda
                            UNION ALL
                            SELECT Prod_unid, NumPer_unid, Empresa_unid, Vendido_unid from ItensRecebidas Item
                            INNER JOIN UnidadePer Unidade 
                            on Item.Empresa_itr = Unidade.Empresa_unid 
                            AND Item.Obra_Itr = Unidade.Obra_unid 
                            AND Item.CodPerson_Itr = Unidade.NumPer_unid
                            AND Item.Produto_Itr = Unidade.Prod_unid
                            WHERE Empresa_itr = @Empresa AND Obra_Itr = @Obra AND NumVend_Itr = @NumVenda";

            return UAUConnection.Query<UnidadePer>(query, new { Empresa = empresa, Obra = obra, NumVenda = numVenda }, UAUTransaction);
        }

        /// <summary>
        /// Returns the company code of the first received installment of the sale as text, or null
        /// when it has none, so callers test the result against null for existence.
        /// </summary>
        public string VerificarSePossuiAcertoFinal(short empresa, string obra, int numVenda)
        {
            var query = @"SELECT Empresa_rec from Recebidas
                            WHERE Empresa_rec = @Empresa AND Obra_Rec = @Obra AND NumVend_Rec = @NumVenda";

            return UAUConnection.Query<string>(query, new { Empresa = empresa, Obra = obra, NumVenda = numVenda }, UAUTransaction).FirstOrDefault();
        }

        /// <summary>
        /// Looks for an installment of type '2' either still open in ContasReceber or already
        /// received in Recebidas; returns the company code as text when one exists, otherwise null.
        /// </summary>
        public string VerificarSePossuiParcelaAcertoFinal(short empresa, string obra, int numVenda)
        {
            var query = @"SELECT Empresa_prc from ContasReceber
                            WHERE Empresa_prc = @Empresa AND Obra_prc = @Obra AND NumVend_prc = @NumVenda AND Tipo_Prc = '2'
                            UNION ALL
                            SELECT Empresa_rec from Recebidas
                            WHERE Empresa_rec = @Empresa AND Obra_Rec = @Obra AND NumVend_Rec = @NumVenda AND Tipo_Rec = '2'";

            return UAUConnection.Query<string>(query, new { Empresa = empresa, Obra = obra, NumVenda = numVenda }, UAUTransaction).FirstOrDefault();
        }

        /// <summary>
        /// Returns the sale's registration date (bytTipoData 1) or its sale date (any other value)
        /// formatted as MM/dd/yyyy, or an empty string when the sale is in neither table.
        /// </summary>
        public String RetornaDataVenda(byte bytTipoData, short empresa, string obra, int numVenda)
        {
            string strData = "";

            // The received-table columns keep the Vendas names of the first SELECT, which lets
            // Dapper map rows from either table onto the Vendas type.
            var query = @"SELECT Status_Ven, TipoVenda_Ven, Data_Ven, DataCad_Ven FROM Vendas
                                WHERE Empresa_ven = @Empresa AND Obra_Ven = @Obra AND Num_Ven = @NumVenda
                                UNION ALL
                                SELECT Status_VRec, TipoVenda_VRec, Data_VRec, DataCad_Vrec FROM VendasRecebidas
                                WHERE Empresa_vrec = @Empresa AND Obra_VRec = @Obra AND Num_VRec = @NumVenda";

            var dados = UAUConnection.Query<Vendas>(query, new { Empresa = empresa, Obra = obra, NumVenda = numVenda }, UAUTransaction).FirstOrDefault();

            if(dados != null)
            {
                // Example: bytTipoData 1 reads DataCad_Ven; 0 or 2 read Data_Ven, whose Value is
                // taken directly.
                if(bytTipoData == 1)
                {
                    // The format string uses month before day, and the result depends on the
                    // current culture only for the separator-free digits, not on their order.
                    strData = dados.DataCad_Ven.ToString("MM/dd/yyyy");
                }
                else
                    strData = dados.Data_Ven.Value.ToString("MM/dd/yyyy");
            }

            return strData;
        }

        /// <summary>
        /// Returns true when another sale, open or received and with status other than 1 or 4,
        /// holds the same company, product and customization unit and has a registration date later
        /// than strDtCadVen.
        /// </summary>
        public bool ConsultaVendaComDataCadastroMaior(short empresa, string obra, int numVenda, long produto, long codPerson, string strDtCadVen)
        {
            // The date comparison is done by SQL Server on the string parameter, so strDtCadVen
            // must be in a format the server converts to a date, such as the MM/dd/yyyy text
            // produced by RetornaDataVenda.
            var query = @"SELECT 
                                Vendas.Empresa_ven,
                                Vendas.Obra_Ven,
                                Vendas.Num_Ven,
                                Vendas.DataCad_Ven,
                                ItensVenda.Produto_Itv,
                                ItensVenda.CodPerson_Itv
                            FROM 
                                Vendas
                                INNER JOIN ItensVenda ON Vendas.Empresa_ven = ItensVenda.Empresa_itv
                                                      AND Vendas.Obra_Ven = ItensVenda.Obra_Itv
                                                      AND Vendas.Num_Ven = ItensVenda.NumVend_Itv
                            WHERE 
                                Vendas.DataCad_Ven > @StrDtCadVen 
                                AND Vendas.Status_Ven NOT IN (1, 4) 
                                AND ItensVenda.Empresa_itv = @Empresa
                                AND ItensVenda.Produto_Itv = @Produto 
                                AND ItensVenda.CodPerson_Itv = @CodPerson
                            UNION ALL
                            SELECT 
                                VendasRecebidas.Empresa_vrec,
                                VendasRecebidas.Obra_VRec,
                                VendasRecebidas.Num_VRec,
                                VendasRecebidas.DataCad_Vrec,
                                ItensRecebidas.Produto_Itr,
                                ItensRecebidas.CodPerson_Itr
                            FROM 
                                VendasRecebidas
                                INNER JOIN ItensRecebidas ON VendasRecebidas.Empresa_Vrec = ItensRecebidas.Empresa_itr
                                                          AND VendasRecebidas.Obra_Vrec = ItensRecebidas.Obra_Itr
                                                          AND VendasRecebidas.Num_Vrec = ItensRecebidas.NumVend_Itr
                            WHERE 
                                VendasRecebidas.DataCad_Vrec > @StrDtCadVen
                                AND VendasRecebidas.Status_VRec NOT IN (1, 4) 
                                AND ItensRecebidas.Empresa_itr = @Empresa
                                AND ItensRecebidas.Produto_Itr = @Produto 
                                AND ItensRecebidas.CodPerson_Itr = @CodPerson";

            // Only existence matters: the first column of the first row, if any, is compared with
            // null, so any matching row from either branch makes the result true.
            return UAUConnection.Query<string>(query, new { Empresa = empresa, Obra = obra, NumVenda = numVenda, Produto = produto, CodPerson = codPerson, StrDtCadVen = strDtCadVen }, UAUTransaction).FirstOrDefault() != null;
        }

        /// <summary>
        /// Returns the units linked to the sale's open and received items with their Vendido_unid
        /// value; rows appear once per item, so a unit in both item tables appears twice.
        /// </summary>
        public IEnumerable<IUnidadePer> ConsultarItensVendaItensRecebidas(short empresa, string obra, int numVenda)
        {
            var query = @"SELECT 
                                UnidadePer.Prod_unid,
                                UnidadePer.NumPer_unid,
                                UnidadePer.Empresa_unid,
                                UnidadePer.Vendido_unid
                            FROM 
                                ItensVenda
                                INNER JOIN UnidadePer ON ItensVenda.Empresa_itv = UnidadePer.Empresa_unid
                                                       AND ItensVenda.Obra_Itv = UnidadePer.Obra_unid
                                                       AND ItensVenda.Produto_Itv = UnidadePer.Prod_unid
                                                       AND ItensVenda.CodPerson_Itv = UnidadePer.NumPer_unid
                            WHERE 
                                ItensVenda.Empresa_itv = @Empresa
                                AND ItensVenda.Obra_Itv = @Obra
                                AND ItensVenda.NumVend_Itv = @NumVenda
                            UNION ALL
                            SELECT 
                                UnidadePer.Prod_unid,
                                UnidadePer.NumPer_unid,
                                UnidadePer.Empresa_unid,
                                UnidadePer.Vendido_unid
                            FROM 
                                ItensRecebidas
                                INNER JOIN UnidadePer ON ItensRecebidas.Empresa_itr = UnidadePer.Empresa_unid
                                                       AND ItensRecebidas.Obra_Itr = UnidadePer.Obra_unid
                                                       AND ItensRecebidas.Produto_Itr = UnidadePer.Prod_unid
                                                       AND ItensRecebidas.CodPerson_Itr = UnidadePer.NumPer_unid
                            WHERE 
                                ItensRecebidas.Empresa_itr = @Empresa
                                AND ItensRecebidas.Obra_Itr = @Obra
                                AND ItensRecebidas.NumVend_Itr = @NumVenda";

            return UAUConnection.Query<UnidadePer>(query, new { Empresa = empresa, Obra = obra, NumVenda = numVenda }, UAUTransaction);
        }

        /// <summary>
        /// Returns the raw Valor_cfg text of the named setting for the company, or null when the
        /// setting has no row.
        /// </summary>
        public string ConsultaConfigEmpresa(short empresa, string Configuracao_cfg)
        {
            var query = $" SELECT Valor_cfg FROM ConfigEmpresas " +
                                $"                          WHERE CodEmp_cfg  = @Empresa" +
                                $"                          AND Configuracao_cfg = @Configuracao_cfg";

            return UAUConnection.Query<string>(query, new { Empresa = empresa, Configuracao_cfg = Configuracao_cfg }, UAUTransaction).FirstOrDefault();
        }

        /// <summary>
        /// Recalculates who is responsible for and who pays the open tax installments of one unit,
        /// based on the unit's contract type and sale state.
        /// </summary>
        public void AtualizarContaTributoParcela(short empresa, int produto, int NumPers, DateTime dtDataBase)
        {

            // Responsavel_ctp and Pagador_ctp receive the same value: with contract type 0, 4 or
            // no UnidadeDetalhe row (the LEFT JOIN gives NULL, read as 0), Vendido_unid 1, 4, 5 or
            // 9 gives 1, otherwise 2; any other contract type gives 1 or 0. Only installments in
            // situation 0, with no process and not fixed-responsibility, are changed. DATEDIFF in
            // months counts calendar-month boundaries, so an installment due on day 5 of the same
            // month as a base date on day 20 gives 0 and is still updated.
            var query = @"UPDATE ContaTributoParcela 
                                SET ContaTributoParcela.Responsavel_ctp = 
                                    CASE 
                                        WHEN ISNULL(TipoContrato_udt, 0) IN (0, 4) THEN 
                                            CASE WHEN Vendido_unid IN (1, 4, 5, 9) THEN 1 ELSE 2 END 
                                        ELSE 
                                            CASE WHEN Vendido_unid IN (1, 4, 5, 9) THEN 1 ELSE 0 END 
                                    END, 
                                    ContaTributoParcela.Pagador_ctp = 
                                    CASE 
                                        WHEN ISNULL(TipoContrato_udt, 0) IN (0, 4) THEN 
                                            CASE WHEN Vendido_unid IN (1, 4, 5, 9) THEN 1 ELSE 2 END 
                                        ELSE 
                                            CASE WHEN Vendido_unid IN (1, 4, 5, 9) THEN 1 ELSE 0 END 
                                    END 
                                FROM ContaTributo 
                                INNER JOIN ContaTributoParcela 
                                    ON ContaTributo.Tipo_ct = ContaTributoParcela.TipoCt_ctp 
                                    AND ContaTributo.Num_ct = ContaTributoParcela.NumCt_ctp 
                                INNER JOIN UnidadePer 
                                    ON UnidadePer.Empresa_unid = ContaTributo.Empresa_ct 
                                    AND UnidadePer.Prod_unid = ContaTributo.ProdUnid_ct 
                                    AND UnidadePer.NumPer_unid = ContaTributo.NumPerUnid_ct 
                                LEFT JOIN UnidadeDetalhe 
                                    ON UnidadePer.Empresa_unid = UnidadeDetalhe.Empresa_udt 
                                    AND UnidadePer.Prod_unid = UnidadeDetalhe.Prod_udt 
                                    AND UnidadePer.NumPer_unid = UnidadeDetalhe.NumPer_udt 
                                WHERE ContaTributo.Empresa_ct = @Empresa 
                                    AND ContaTributo.ProdUnid_ct = @Produto 
                                    AND ContaTributo.NumPerUnid_ct = @NumPers 
                                    AND ContaTributoParcela.Situacao_ctp = 0 
                                    AND ContaTributoParcela.NumProc_ctp IS NULL 
                                    AND ContaTributo.RespFixo_ct = 0 
                                    AND DATEDIFF(MONTH, @dtDataBase, ContaTributoParcela.Vencimento_ctp) >= 0;";

            // The update runs through Query and its result is discarded, so the caller receives no
            // count of changed rows.
            UAUConnection.Query(query, new { Empresa = empresa, Produto = produto, NumPers = NumPers, dtDataBase = dtDataBase }, UAUTransaction);
        }

        /// <summary>
        /// Deletes one open installment of type '1' identified by company, work, sale, installment
        /// and general installment; nothing is returned, and no row matching is not reported.
        /// </summary>
        public void DeleteContasReceber(short empresa, string obra, int numVenda, int numParcela, int numParcelaGeral)
        {

            var query = @"DELETE 
                            FROM ContasReceber
                            WHERE Empresa_prc = @Empresa
                              AND Obra_prc = @Obra
                              AND NumVend_prc = @Venda
                              AND NumParc_Prc = @NumParcela
                              AND NumParcGer_Prc = @NumParcelaGeral
                              AND Tipo_Prc = '1'";

            UAUConnection.Query(query, new { Empresa = empresa, Obra = obra, Venda = numVenda, NumParcela = numParcela, NumParcelaGeral = numParcelaGeral }, UAUTransaction);
        }

        /// <summary>
        /// Returns true when the open installment of type '1' with these five keys exists in
        /// ContasReceber.
        /// </summary>
        public bool VerificaSeAhCustaExiste(short empresa, string obra, int numVenda, int numParcela, int numParcelaGeral)
        {
            var query = @"Select NumParcGer_Prc 
                            FROM ContasReceber
                            WHERE Empresa_prc = @Empresa
                              AND Obra_prc = @Obra
                              AND NumVend_prc = @Venda
                              AND NumParc_Prc = @NumParcela
                              AND NumParcGer_Prc = @NumParcelaGeral
                              AND Tipo_Prc = '1'";

            return UAUConnection.Query<string>(query, new { Empresa = empresa, Obra = obra, Venda = numVenda, NumParcela = numParcela, NumParcelaGeral = numParcelaGeral }, UAUTransaction)
                .FirstOrDefault() != null;
        }

        /// <summary>
        /// Returns true when the installment of type '1' with these five keys has already been
        /// received, that is, exists in Recebidas.
        /// </summary>
        public bool VerificaSeAhCustaFoiRecebida(short empresa, string obra, int numVenda, int numParcela, int numParcelaGeral)
        {
            var query = @"Select NumParcGer_Rec 
                            FROM Recebidas
                            WHERE Empresa_rec = @Empresa
                              AND Obra_rec = @Obra
                              AND NumVend_Rec = @Venda
                              AND NumParc_Rec = @NumParcela
                              AND NumParcGer_Rec = @NumParcelaGeral
                              AND Tipo_Rec = '1'";

            return UAUConnection.Query<string>(query, new { Empresa = empresa, Obra = obra, Venda = numVenda, NumParcela = numParcela, NumParcelaGeral = numParcelaGeral }, UAUTransaction)
                .FirstOrDefault() != null;
        }
    }
}
