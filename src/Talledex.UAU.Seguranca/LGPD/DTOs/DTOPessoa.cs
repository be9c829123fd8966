/*
 * Gathers into one object the data held about a person. It has core registration fields and
 * individual (_pf), company (_pj), foreign-national (_Rne) and disability (_PesDef) sections. It
 * also has lists of addresses, phones, documents, bank accounts, assets, dependants and
 * obligations, plus the controlling company. The CodGrau_pf and CodRaca_pf setters resolve codes
 * to descriptions by querying the database, so each of those assignments costs a read. Values
 * attributes pair stored codes with their display labels.
 */
using System;
using System.Collections.Generic;
using UAU.Common;

// ReSharper disable ConvertToAutoPropertyWhenPossible

namespace Talledex.UAU.Seguranca.LGPD.DTOs
{
    public class DTOPessoa
    {
        /// <summary>
        /// Every list starts empty, so callers can add items without null checks. Controlador is
        /// not set here and stays null until assigned.
        /// </summary>
        public DTOPessoa()
        {
            Enderecos = new List<DTOEndereco>();
            Telefones = new List<DTOTelefones>();
            Documentos = new List<DTODocumentos>();
            Bancos = new List<DTOBancos>();
            Bens = new List<DTOBens>();
            Dependentes = new List<DTODependentes>();
            Obrigacoes = new List<DTOObrigacao>();
        }

        /// <summary>
        /// The company responsible for the data; its officer's name and CPF are resolved by
        /// DTOControlador's own setters.
        /// </summary>
        public DTOControlador Controlador { get; set; }

        public int Cod_pes { get; set; }

        public string Nome_pes { get; set; }

        public string Cpf_pes { get; set; }

        /// <summary>
        /// Dates are non-nullable, so a date that is never filled stays at default(DateTime), the
        /// minimum value.
        /// </summary>
        public DateTime Dtnasc_pes { get; set; }

        public DateTime DtCad_pes { get; set; }

        public int Tipo_pes { get; set; }

        public string Tratamento_pes { get; set; }

        public string Email_pes { get; set; }

        public string EndWWW_pes { get; set; }

        public string Matricula_Pes { get; set; }

        public string NomeFant_Pes { get; set; }

        public string InscrMunic_pes { get; set; }

        public string Inscrest_pes { get; set; }

        public string CNAE_pes { get; set; }

        public string CEI_Pes { get; set; }

        public string Classificacao { get; set; }

        public List<DTOEndereco> Enderecos { get; set; }

        public List<DTOTelefones> Telefones { get; set; }

        public string Lotacao_pf { get; set; }

        public string Cargo_pf { get; set; }

        public DateTime Dtadm_pf { get; set; }

        [Values(0, "0 - Nenhum")]
        [Values(1, "1 - Comercial")]
        [Values(2, "2 - Residencial")]
        public int Corresp_pf { get; set; }

        /// <summary>
        /// Codes are not in label order: 0 is Separado and 5 is Divorciado, so don't assume that
        /// ascending codes follow the listed sequence.
        /// </summary>
        [Values(1, "1 - Solteiro")]
        [Values(2, "2 - Casado")]
        [Values(5, "5 - Divorciado")]
        [Values(3, "3 - Desquitado")]
        [Values(0, "0 - Separado")]
        [Values(4, "4 - Viúvo(a)")]
        [Values(6, "6 - Outros")]
        public int Estciv_pf { get; set; }

        public string Doc_pf { get; set; }

        public string Tdoc_pf { get; set; }

        public DateTime Dtdoc_pf { get; set; }

        [Values(0, "M")]
        [Values(1, "F")]
        public int Sexo_pf { get; set; }

        public string Nacion_pf { get; set; }

        public string Pai_pf { get; set; }

        public DateTime Dtpai_pf { get; set; }

        public string Mae_pf { get; set; }

        public DateTime Dtmae_pf { get; set; }

        public string Naturalid_pf { get; set; }

        public string CodNacao_pf { get; set; }

        private string CodGrau_pfValue;
        public string CodGrau_pf
        {
            get { return CodGrau_pfValue; }
            set
            {
                CodGrau_pfValue = value;
                // A null or empty code skips the query and leaves DescricaoGrau as it was, which
                // is null on a new object. A code with no GrauInstrucao row sets it to empty; a
                // match copies Descricao_grau.
                if (!string.IsNullOrEmpty(value))
                {
                    var rep = new Repositorio.GrauInstrucao();
                    rep.Where.Codigo_grau.Value = value;
                    rep.Query.Load();
                    if (rep.RowCount > 0) DescricaoGrau = rep.Descricao_grau;
                    else DescricaoGrau = string.Empty;
                }
            }
        }
        /// <summary>
        /// Read-only outside the class; only the CodGrau_pf setter writes it.
        /// </summary>
        public string DescricaoGrau { get; private set; }

        private string CodRaca_pfValue;
        public string CodRaca_pf
        {
            get { return CodRaca_pfValue; }
            set
            {
                CodRaca_pfValue = value;
                // Same rule as CodGrau_pf: an empty code keeps the old DescricaoRaca, an unmatched
                // code clears it, and a match copies Descricao_Raca.
                if (!string.IsNullOrEmpty(value))
                {
                    var rep = new Repositorio.Raca();
                    rep.Where.Codigo_Raca.Value = value;
                    rep.Query.Load();
                    if (rep.RowCount > 0) DescricaoRaca = rep.Descricao_Raca;
                    else DescricaoRaca = string.Empty;
                }
            }
        }

        /// <summary>
        /// Written only by the CodRaca_pf setter.
        /// </summary>
        public string DescricaoRaca { get; private set; }

        public string CodSMil_pf { get; set; }

        public string UfNasc_pf { get; set; }

        public int CidadeNat_pf { get; set; }

        /// <summary>
        /// Property regime codes run from 0 to 3; 0, the byte default, reads as partial community.
        /// </summary>
        [Values(0, "0 - Comunhão parcial de bens")]
        [Values(1, "1 - Comunhão total de bens")]
        [Values(2, "2 - Separação total de bens")]
        [Values(3, "3 - Participação final nos aquestos")]
        public byte RegCasamento_pf { get; set; }

        public string Cdi_pf { get; set; }

        public int NumPro_pf { get; set; }

        [Values(false, "0 - Não")]
        [Values(true, "1 - Sim")]
        public bool UniaoEstavel_pf { get; set; }

        /// <summary>
        /// 0 is the byte default, so a value never filled shows as Estrangeiro.
        /// </summary>
        [Values(0, "0 - Estrangeiro")]
        [Values(1, "1 - Brasileiro nato")]
        [Values(2, "2 - Brasileiro naturalizado")]
        [Values(3, "3 - Brasileiro nascido no exterior")]
        public byte DetalhaNacao_pf { get; set; }

        public string CodNacaoOrigem_pf { get; set; }

        public int CodMunicNasc_pf { get; set; }

        public byte IndicativoFiscal_pf { get; set; }

        public string FormaTributacao_pf { get; set; }

        public List<DTODocumentos> Documentos { get; set; }

        /// <summary>
        /// Each bank entry derives its display name from its bank number through a query.
        /// </summary>
        public List<DTOBancos> Bancos { get; set; }

        public List<DTOBens> Bens { get; set; }

        public string Contato_pj { get; set; }

        public string Contato2_pj { get; set; }

        public string InsSuframa_pj { get; set; }

        /// <summary>
        /// Codes 1 to 5 only; the int default 0 has no label.
        /// </summary>
        [Values(1, "1 - Orgão, Autarquia ou Fundação Federal")]
        [Values(2, "2 - Entidade da Administração Pública Federal")]
        [Values(3, "3 - Pessoa Jurídica de Direito Privado")]
        [Values(4, "4 - Sociedade Cooperativa")]
        [Values(5, "5 - Fabricante de Máquinas e Veículos")]
        public int Natureza_pj { get; set; }

        [Values(0, "0 - Não")]
        [Values(1, "1 - Sim")]
        public bool OptanteSimples_pj { get; set; }

        public string ANS_pj { get; set; }

        public string RegEstrangeiro_Rne { get; set; }

        public string OrgaoEmissor_Rne { get; set; }

        public DateTime DataExpedicao_Rne { get; set; }

        public DateTime DataChegadaEstrangeiro_Rne { get; set; }

        public DateTime DataNaturEstrangeiro_Rne { get; set; }

        public decimal PortariaNaturalizacao_Rne { get; set; }

        [Values(0, "0 - Não")]
        [Values(1, "1 - Sim")]
        public bool CasadoBrasileiro_Rne { get; set; }

        [Values(0, "0 - Não")]
        [Values(1, "1 - Sim")]
        public bool FilhoBrasileiro_Rne { get; set; }

        /// <summary>
        /// Entry condition codes run from 1 to 7; 0 has no label.
        /// </summary>
        [Values(1, "1 - Refugiado")]
        [Values(2, "2 - Solicitante de refúgio")]
        [Values(3, "3 - Permanência no Brasil em razão de reunião familiar")]
        [Values(4, "4 - Beneficiado pelo acordo entre países do Mercosul")]
        [Values(5, "5 - Dependente de agente diplomático e/ou consular de países que mantêm acordo de reciprocidade para o exercício de atividade remunerada no Brasil")]
        [Values(6, "6 - Beneficiado pelo Tratado de Amizade, Cooperação e Consulta entre a República Federativa do Brasil e a República Portuguesa")]
        [Values(7, "7 - Outra condição")]
        public int CondIngImigrante_Rne { get; set; }

        public string NacaoOrigem_Rne { get; set; }

        public int NumCid_Rne { get; set; }

        /// <summary>
        /// Each disability flag is independent, so several can be true at once; Observacao_PesDef
        /// holds free text.
        /// </summary>
        [Values(0, "0 - Não")]
        [Values(1, "1 - Sim")]
        public bool Fisica_PesDef { get; set; }

        [Values(0, "0 - Não")]
        [Values(1, "1 - Sim")]
        public bool Auditiva_PesDef { get; set; }

        [Values(0, "0 - Não")]
        [Values(1, "1 - Sim")]
        public bool Visual_PesDef { get; set; }

        [Values(0, "0 - Não")]
        [Values(1, "1 - Sim")]
        public bool Mental_PesDef { get; set; }

        [Values(0, "0 - Não")]
        [Values(1, "1 - Sim")]
        public bool Intelectual_PesDef { get; set; }

        [Values(0, "0 - Não")]
        [Values(1, "1 - Sim")]
        public bool Reabilitado_PesDef { get; set; }

        public string Observacao_PesDef { get; set; }

        /// <summary>
        /// Each dependant resolves its person fields and kinship description when its codes are
        /// set, so filling this list can cost several database reads.
        /// </summary>
        public List<DTODependentes> Dependentes { get; set; }

        public List<DTOObrigacao> Obrigacoes { get; set; }
    }
}
