/*
 * Describes the SACADOR_AVALISTA element nested in BoletoCaixa. The guarantor is identified either
 * by CPF with NOME or by CNPJ with RAZAO_SOCIAL. Each member has an XmlIgnore'd Specified flag
 * that starts true and that XmlSerializer reads to decide whether to write it. AtribuirCpfCnpjNome
 * clears the flags of the pair it does not use, just as Pagador's method does.
 */
namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Caixa.ObjetoDeValor
{
    using System.Xml.Serialization;

    [System.Xml.Serialization.XmlRootAttribute(ElementName = "SACADOR_AVALISTA")]
    public class SacadorAvalista
    {
        [XmlElement(ElementName = "CPF")]
        public string Cpf { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool CpfSpecified { get; set; } = true;

        [XmlElement(ElementName = "NOME")]
        public string Nome { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool NomeSpecified { get; set; } = true;

        [XmlElement(ElementName = "CNPJ")]
        public string CNPJ { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool CNPJSpecified { get; set; } = true;

        [XmlElement(ElementName = "RAZAO_SOCIAL")]
        public string RazaoSocial { get; set; }

        [System.Xml.Serialization.XmlIgnore()]
        public bool RazaoSocialSpecified { get; set; } = true;

        /// <summary>
        /// The choice rests on length only: a 14-character value goes to CNPJ, and anything else,
        /// null included, goes to CPF. Flags are only ever cleared here, so a second call with the
        /// other kind of document leaves all four elements suppressed.
        /// </summary>
        public void AtribuirCpfCnpjNome(string cpfCnpj, string nome)
        {
            if (cpfCnpj != null && cpfCnpj.Length == 14) // => cpf não deve ser informado
            {
                this.CpfSpecified = false;
                this.NomeSpecified = false;

                this.RazaoSocial = nome;
                this.CNPJ = cpfCnpj;
            }
            else
            {
                this.CNPJSpecified = false;
                this.RazaoSocialSpecified = false;

                this.Nome = nome;
                this.Cpf = cpfCnpj;
            }
        }
    }
}
