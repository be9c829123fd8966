/*
 * Declares the shape of one row from the received-accounts query: an installment of a sale with
 * its dates, amounts, customer data and charging flags. The concrete class is picked by the caller
 * as the type argument T of IContasRecebidasService.ConsultarContasRecebidas, which returns a list
 * of it. Every member has both a getter and a setter, so the implementing class must expose each
 * one publicly.
 */
using System;

namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.ContasRecebidas
{
    public interface IContasRecebidas
    {
        /// <summary>
        /// Empresa and Venda are int while Obra is a string. IDadosVendaService and
        /// IItensVendaService use the same types, but their parameters come in different orders.
        /// </summary>
        int Empresa { get; set; }
        int Venda { get; set; }
        string Obra { get; set; }
        int Parcela { get; set; }
        /// <summary>
        /// Vencimento and Recebimento are non-nullable DateTime, unlike Competencia below, so an
        /// implementation cannot report a missing date here as null.
        /// </summary>
        DateTime Vencimento { get; set; }
        DateTime Recebimento { get; set; }
        decimal VlrParcela { get; set; }
        string Frequencia { get; set; }
        decimal VlNConfi { get; set; }
        decimal VlConfir { get; set; }
        int CodPers { get; set; }
        string NomeCli { get; set; }
        string Nomefantasia { get; set; }
        string PgtoCom { get; set; }
        /// <summary>
        /// The Tot* members are decimal totals, one per amount component.
        /// </summary>
        decimal TotPrincipal { get; set; }
        decimal TotJuros { get; set; }
        decimal TotCorrecao { get; set; }
        decimal TotCorrAtraso { get; set; }
        decimal TotTaxaBoleto { get; set; }
        decimal TotDesc { get; set; }
        decimal TotDescCondic { get; set; }
        decimal TotMulta { get; set; }
        decimal TotJurosAtraso { get; set; }
        decimal TotAcrescimo { get; set; }
        decimal DescAdiantamento { get; set; }
        int NumReceb { get; set; }
        string TipoParc { get; set; }
        string DescrCustas { get; set; }
        int ParcOrigem { get; set; }
        string Cobranca { get; set; }
        string Quem { get; set; }
        string Porc { get; set; }
        /// <summary>
        /// From here each component comes as an NConf/Conf pair (Princ, Juros, Correcao,
        /// CorrAtraso, TaxaBoleto, Multa, JurosAtraso, Desc, DescCondic, Acres), in parallel with
        /// the Tot* members above.
        /// </summary>
        decimal PrincNConf { get; set; }
        decimal PrincConf { get; set; }
        decimal JurosNConf { get; set; }
        decimal JurosConf { get; set; }
        decimal CorrecaoNConf { get; set; }
        decimal CorrecaoConf { get; set; }
        decimal CorrAtrasoNConf { get; set; }
        decimal CorrAtrasoConf { get; set; }
        decimal TaxaBoletoNConf { get; set; }
        decimal TaxaBoletoConf { get; set; }
        decimal MultaNConf { get; set; }
        decimal MultaConf { get; set; }
        decimal JurosAtrasoNConf { get; set; }
        decimal JurosAtrasoConf { get; set; }
        decimal DescNConf { get; set; }
        decimal DescConf { get; set; }
        decimal DescCondicN { get; set; }
        decimal DescCondicConf { get; set; }
        decimal AcresNConf { get; set; }
        decimal AcrescimoConf { get; set; }
        string Status { get; set; }
        string UsuDesc { get; set; }
        string IntExt { get; set; }
        string ValorExtenso { get; set; }
        string StatusVen { get; set; }
        DateTime ReajusteEm { get; set; }
        string CapPrincipal { get; set; }
        string OrigemCustas { get; set; }
        decimal CorrecaoPrincipal { get; set; }
        decimal CorrecaoJuros { get; set; }
        /// <summary>
        /// The Cobrar* flags are strings rather than bool, so the type does not limit which values
        /// they can hold.
        /// </summary>
        string CobrarMulta { get; set; }
        string CobrarJurosAtr { get; set; }
        string CobrarTxAdm { get; set; }
        string CobrarImposto { get; set; }
        string CobrarCorrecao { get; set; }
        string CobrarCPMF { get; set; }
        string RepassarLocador { get; set; }
        string ObsCustas { get; set; }
        decimal VlDescCustaNConf { get; set; }
        decimal VlDescCustaConf { get; set; }
        decimal VlDescImpostoNConf { get; set; }
        decimal VlDescImpostoConf { get; set; }
        string TotGrupo { get; set; }
        DateTime DtCadParc { get; set; }
        string JurosMesDiaDataJuros { get; set; }
        decimal PrincipalReal { get; set; }
        decimal JurosReal { get; set; }
        string JurosPar { get; set; }
        DateTime DtJuros { get; set; }
        string TipoAmort { get; set; }
        DateTime DtReajuste { get; set; }
        string DescrObra { get; set; }
        string DescrEmpresa { get; set; }
        int DiasCarenciaPara { get; set; }
        int DiasCarenciaParaCobrarCorr { get; set; }
        string CobrarJuros { get; set; }
        string TipoSeguro { get; set; }
        string CobrarJurosProRata1Mes { get; set; }
        int NumParcGeral { get; set; }
        /// <summary>
        /// Competencia is the only nullable date in the row, so check HasValue before reading it.
        /// </summary>
        DateTime? Competencia { get; set; }
        int PadraoCobranca { get; set; }
        string DescrPadraoCobranca { get; set; }
    }
}
