namespace Talledex.UAU.Cobranca.Services.Modelos
{
    /// <summary>
    /// Representa as credenciais da conta associadas ao padrão de cobrança.
    /// </summary>
    public class CredenciaisConta
    {
        /// <summary>
        /// Descrição da empresa.
        /// </summary>
        public string? Desc_emp { get; set; }

        /// <summary>
        /// Número da empresa associada ao padrão de cobrança.
        /// </summary>
        public short Empresa_pcb { get; set; }

        /// <summary>
        /// Número do padrão de cobrança.
        /// </summary>
        public int Num_pcb { get; set; }

        /// <summary>
        /// Número do banco associado ao padrão de cobrança.
        /// </summary>
        public short NumeroBanco_pcb { get; set; }

        /// <summary>
        /// Conta bancária associada ao padrão de cobrança.
        /// </summary>
        public string? ContaBanco_pcb { get; set; }

        /// <summary>
        /// Agência do banco associado ao padrão de cobrança.
        /// </summary>
        public string? Agencia_banco { get; set; }

        /// <summary>
        /// Tipo do banco associado ao padrão de cobrança.
        /// </summary>
        public byte Tipo_banco { get; set; }

        /// <summary>
        /// CNPJ da empresa.
        /// </summary>
        public string? CGC_emp { get; set; }

        /// <summary>
        /// DDD do telefone da empresa.
        /// </summary>
        public string? DDDFone_Emp { get; set; }

        /// <summary>
        /// Telefone da empresa.
        /// </summary>
        public string? Fone_emp { get; set; }

        /// <summary>
        /// E-mail da empresa.
        /// </summary>
        public string? email_emp { get; set; }

        /// <summary>
        /// Endereco da empresa.
        /// </summary>
        public string? Endereco_emp { get; set; }

        /// <summary>
        /// Setor do endereco da empresa.
        /// </summary>
        public string? Setor_emp { get; set; }

        /// <summary>
        /// Cidade do endereco da empresa.
        /// </summary>
        public string? Cidade_emp { get; set; }

        /// <summary>
        /// UF do endereco da empresa.
        /// </summary>
        public string? UF_emp { get; set; }

        /// <summary>
        /// CEP do endereco da empresa.
        /// </summary>
        public string? CEP_emp { get; set; }
    }
}
