/*
 * Carries a prospect's personal data for LGPD handling: identity fields, civil-status and sex
 * codes, and child lists of addresses, phones, documents, dependents and obligations. Two setters
 * do more than store a value. Assigning a nation code or a birth-city number loads that record
 * through the repository and copies its descriptive text into other properties, so those
 * properties follow whichever code was set last. The lists start empty rather than null.
 */
using System;
using System.Collections.Generic;

using Talledex.UAU.Helpers;
using Talledex.UAU.Repositorio;

namespace Talledex.UAU.Seguranca.LGPD.DTOs
{
    public class DTOProspect
    {
        /// <summary>
        /// Creates every list so callers can add items without null checks; the nation backing
        /// field is set directly, which skips the lookup in the CodigoNacao_ppf setter.
        /// </summary>
        public DTOProspect()
        {
            Enderecos = new List<DTOProspectEndereco>();
            Telefones = new List<DTOProspectTelefones>();
            Documentos = new List<DTOProspectDocumentos>();
            Dependentes = new List<DTOProspectDependentes>();
            Obrigacoes = new List<DTOObrigacao>();
            CodigoNacao_ppfValue = null;
        }

        public DTOControlador Controlador { get; set; }
        public int Num_ppt { get; set; }
        public string Nome_ppt { get; set; }
        public string CPF_ppt { get; set; }
        public DateTime DataNasc_ppt { get; set; }
        public DateTime DataCad_ppt { get; set; }
        public int Tipo_ppt { get; set; }
        public string Email_ppt { get; set; }
        public string Classificacao { get; set; }
        public List<DTOProspectEndereco> Enderecos { get; set; }
        public List<DTOProspectTelefones> Telefones { get; set; }
        public string Cargo_ppf { get; set; }

        /// <summary>
        /// Stored as an int code; each Values attribute pairs a code from 0 to 6 with its label.
        /// </summary>
        [Values(1, "1 - Solteiro")]
        [Values(2, "2 - Casado")]
        [Values(5, "5 - Divorciado")]
        [Values(3, "3 - Desquitado")]
        [Values(0, "0 - Separado")]
        [Values(4, "4 - Viúvo(a)")]
        [Values(6, "6 - Outros")]
        public int EstCiv_ppf { get; set; }

        [Values(0, "M")]
        [Values(1, "F")]
        public int Sexo_ppf { get; set; }
        private string CodigoNacao_ppfValue;

        public string CodigoNacao_ppf
        {
            get
            {
                return this.CodigoNacao_ppfValue;
            }
            // The code is stored first, then a nonempty code is looked up in Nacao, and only a
            // found row overwrites Nacionalidade_Nacao; a null, empty or unknown code leaves the
            // previous nationality text in place.
            set
            {
                this.CodigoNacao_ppfValue = value;
                if (!string.IsNullOrEmpty(value))
                {
                    var nac = new Nacao();
                    nac.LoadByPrimaryKey(value);
                    if (nac.RowCount > 0)
                    {
                        this.Nacionalidade_Nacao = nac.GetInfoData().Nacionalidade_Nacao;
                    }
                }
                
            }
        }

        public string Nacionalidade_Nacao { get; set; }
        public string Pai_ppf { get; set; }
        public string Mae_ppf { get; set; }
        /// <summary>
        /// Private auto-property used as the backing store of NumCidNatural_ppf.
        /// </summary>
        private string NumCidNatural_ppfValue { get; set; }

        public string NumCidNatural_ppf
        {
            get
            {
                return this.NumCidNatural_ppfValue;
            }
            // The value is a city number held as text, so Convert.ToInt32 throws on text that is
            // not an integer. A found city fills both Naturalidade_ppf and UfNasc_ppf, while
            // CidadeNat_ppf is not touched here and an unknown number leaves both texts unchanged.
            set
            {
                this.NumCidNatural_ppfValue = value;
                var cid = new Cidades();
                if (!string.IsNullOrEmpty(value))
                {
                    cid.LoadByPrimaryKey(Convert.ToInt32(value));
                    if (cid.RowCount > 0)
                    {
                        this.Naturalidade_ppf = cid.GetInfoData().Desc_cid;
                        this.UfNasc_ppf = cid.GetInfoData().DescUF_cid;
                    }
                }
                
            }
        }
        public string UfNasc_ppf { get; set; }
        public int CidadeNat_ppf { get; set; }
        public string Naturalidade_ppf { get; set; }
        
        /// <summary>
        /// Stored as a byte code from 0 to 3, each paired with its label by a Values attribute.
        /// </summary>
        [Values(0, "0 - Comunhão parcial de bens")]
        [Values(1, "1 - Comunhão total de bens")]
        [Values(2, "2 - Separação total de bens")]
        [Values(3, "3 - Participação final nos aquestos")]
        public byte RegCasamento_ppf { get; set; } 


        public int NumPro_pf { get; set; }


        [Values(false, "0 - Não")]
        [Values(true, "1 - Sim")]
        public bool UniaoEstavel_ppf { get; set; }
        public List<DTOProspectDocumentos> Documentos { get; set; }
        public List<DTOProspectDependentes> Dependentes { get; set; }
        public List<DTOObrigacao> Obrigacoes { get; set; }
    }
}
