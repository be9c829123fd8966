/*
 * Holds the values for one DANFSe report as a flat set of public auto-properties, grouped by the
 * section comments into situation, access key, parties, service, taxes, totals and stub. The class
 * has no methods, constructor or checks, so whatever fills it decides every value and readers get
 * them exactly as assigned. Nearly every property is a string, amounts, rates and dates included,
 * so formatting happens before assignment and no arithmetic or total is derived here. Each bool
 * flag sits at the head of the group with the matching name, and the three municipality-code
 * properties at the end belong to the tomador, destinatário and intermediário groups.
 */
namespace Talledex.UAU.Reports.Fiscal.DANFSe.Models
{
    /// <summary>
    /// With no constructor or initializers, a new instance has every string null, every bool false
    /// and Situacao at the zero value of DANFSeSituacao, so an unfilled string reads as null.
    /// </summary>
    public class DANFSeModelReport
    {
        // === Situação e Ambiente ===
        public DANFSeSituacao Situacao { get; set; }
        public string SituacaoTexto { get; set; }
        /// <summary>
        /// Homologacao and AmbienteCabecalho are likewise separate, so the flag and the header text
        /// can disagree unless the filler sets both.
        /// </summary>
        public bool Homologacao { get; set; }
        public string MunicipioEmitente { get; set; }
        public string AmbienteCabecalho { get; set; }

        // === Chave de Acesso ===
        public string ChaveAcesso { get; set; }
        public string NumeroNFSe { get; set; }
        public string CompetenciaNFSe { get; set; }
        public string DataHoraEmissaoNFSe { get; set; }
        public string NumeroDPS { get; set; }
        public string SerieDPS { get; set; }
        public string DataHoraEmissaoDPS { get; set; }
        public string Finalidade { get; set; }
        public string EmitenteTipo { get; set; }

        // === Prestador ===
        public string PrestCpfCnpjNif { get; set; }
        public string PrestInscricaoMunicipal { get; set; }
        public string PrestTelefone { get; set; }
        public string PrestNome { get; set; }
        public string PrestEmail { get; set; }
        public string PrestEndereco { get; set; }
        public string PrestMunicipio { get; set; }
        public string PrestCEP { get; set; }
        public string PrestSimplesNacional { get; set; }
        public string PrestRegimeApuracaoSN { get; set; }

        // === Tomador ===
        public bool TomadorIdentificado { get; set; }
        public string TomaCpfCnpjNif { get; set; }
        public string TomaInscricaoMunicipal { get; set; }
        public string TomaTelefone { get; set; }
        public string TomaNome { get; set; }
        public string TomaEmail { get; set; }
        public string TomaEndereco { get; set; }
        public string TomaMunicipio { get; set; }
        public string TomaCEP { get; set; }

        // === Destinatário ===
        public bool DestinatarioIdentificado { get; set; }
        /// <summary>
        /// DestinatarioIgualTomador copies no Toma value into the Dest properties, which stay null
        /// unless assigned.
        /// </summary>
        public bool DestinatarioIgualTomador { get; set; }
        public string DestCpfCnpjNif { get; set; }
        public string DestInscricaoMunicipal { get; set; }
        public string DestTelefone { get; set; }
        public string DestNome { get; set; }
        public string DestEmail { get; set; }
        public string DestEndereco { get; set; }
        public string DestMunicipio { get; set; }
        public string DestCEP { get; set; }

        // === Intermediário ===
        public bool IntermediarioIdentificado { get; set; }
        public string IntermCpfCnpjNif { get; set; }
        public string IntermInscricaoMunicipal { get; set; }
        public string IntermTelefone { get; set; }
        public string IntermNome { get; set; }
        public string IntermEmail { get; set; }
        public string IntermEndereco { get; set; }
        public string IntermMunicipio { get; set; }
        public string IntermCEP { get; set; }

        // === Serviço Prestado ===
        public string ServCodTributacaoNacional { get; set; }
        public string ServCodTributacaoMunicipal { get; set; }
        public string ServCodigoNBS { get; set; }
        public string ServLocalPrestacao { get; set; }
        public string ServPaisPrestacao { get; set; }
        public string ServDescricaoTributacao { get; set; }
        public string ServDescricaoServico { get; set; }

        // === ISSQN ===
        public bool IssqnAplicavel { get; set; }
        public string IssTipoTributacao { get; set; }
        public string IssPaisResultadoPrestacao { get; set; }
        public string IssMunicipioIncidencia { get; set; }
        public string IssRegimeEspecial { get; set; }
        public string IssTipoImunidade { get; set; }
        public string IssSuspensaoExigibilidade { get; set; }
        public string IssNumProcessoSuspensao { get; set; }
        public string IssBeneficioMunicipal { get; set; }
        /// <summary>
        /// The ISSQN amounts and rate are strings, so each must arrive already formatted, and no
        /// parsing or rounding happens in this class.
        /// </summary>
        public string IssValorServico { get; set; }
        public string IssDescontoIncondicionado { get; set; }
        public string IssTotalDeducoes { get; set; }
        public string IssCalculoBM { get; set; }
        public string IssBaseCalculo { get; set; }
        public string IssAliquota { get; set; }
        public string IssRetencao { get; set; }
        public string IssApurado { get; set; }

        // === Impostos Federais ===
        public string FedIRRF { get; set; }
        public string FedContribPrevidenciaria { get; set; }
        public string FedContribSociais { get; set; }
        public string FedDescricaoContribSociais { get; set; }
        public string FedPisDebito { get; set; }
        public string FedCofinsDebito { get; set; }

        // === IBSCBS ===
        public string IbsCstCodigo { get; set; }

        public string IbsAliquota { get; set; }

        public string CbsAliquota { get; set; }

        public string IbsValorApurado { get; set; }

        public string CbsValorApurado { get; set; }

        // === Reduções de Alíquotas e Alíquotas Efetivas ===

        public string IbsRedAliquota { get; set; }
        public string CbsRedAliquota { get; set; }
        public string IbsAliqEfetivaEst { get; set; }
        public string CbsAliqEfetiva { get; set; }


        // === CST IBSCBS ===
        public string IbsCstClassTrib { get; set; }

        // === Indicador Operação Combinada ===
        public string IbsIndOpCombo { get; set; }

        // === Indicador Operação IBSCBS ===
        public string IbsIndicadorOperacao { get; set; }

        // === Código e Localização IBS/CBS ===
        public string IbsCodIbgeIncidencia { get; set; }
        public string IbsMunicipioIncidencia { get; set; }
        public string IbsUFIncidencia { get; set; }

        // === Cálculos IBS/CBS ===
        public string IbsExclusoesReducoes { get; set; }
        public string IbsBaseCalculoApos { get; set; }

        public string IbsRedAliqCombo { get; set; }

        // === Alíquotas IBS/CBS ===
        public string IbsAliqEstadualMun { get; set; }
        public string IbsAliqEfetMun { get; set; }

        // === Valores Apurados IBS/CBS ===
        public string IbsValorApuradoMun { get; set; }
        public string IbsValorApuradoEst { get; set; }
        public string IbsValorTotalApurado { get; set; }
        public string CbsValorTotalApurado { get; set; }

        // === Totalizadores ===
        public string TotValorServico { get; set; }
        public string TotDescontoCondicionado { get; set; }
        public string TotDescontoIncondicionado { get; set; }
        public string TotIssqnRetido { get; set; }
        public string TotRetencoesFederais { get; set; }
        public string TotRetencoesTotais { get; set; }
        public string TotPisCofinsDebito { get; set; }
        public string TotValorLiquido { get; set; }
        public string TotIBSCBS { get; set; }
        public string TotValorLiquidoComIBSCBS { get; set; }
        public string TotaisFederais { get; set; }
        public string TotaisEstaduais { get; set; }
        public string TotaisMunicipais { get; set; }

        // === Complementares ===
        public string InformacoesComplementares { get; set; }

        // === Canhoto ===
        public string CanhotoNumeroChave { get; set; }

        // === Códigos de Município ===
        public string TomaCodMun { get; set; }
        /// <summary>
        /// TomaCodMun, DestCodMun and IntermCodMun are declared apart from their groups but are
        /// ordinary properties like the rest, and DestCodMun is not filled from TomaCodMun even
        /// when DestinatarioIgualTomador is true.
        /// </summary>
        public string DestCodMun { get; set; }
        public string IntermCodMun { get; set; }
    }
}
