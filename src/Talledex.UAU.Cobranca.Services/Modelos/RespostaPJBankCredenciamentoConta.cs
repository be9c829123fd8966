namespace Talledex.UAU.Cobranca.Services.Modelos
{
    /// <summary>
    /// Onboarding reply. credencial, chave and chave_webhook are access keys returned by the
    /// service, so store them without logging them. The conta_virtual and agencia_virtual values
    /// apply only when the transfer bank is Paraná Banco. If msg reports that the account already
    /// exists for the CNPJ, call the update service instead of onboarding again.
    /// </summary>
    public class RespostaPJBankCredenciamentoConta
    {
        /// <summary>
        /// Chave status retorna “erro” caso o cadastro de cobrança não tenha sido efetuado e “ok” caso contrário.
        /// </summary>
        public string? status { get; set; }

        /// <summary>
        /// Chave msg no caso de erro retorna o texto com a mensagem referente ao erro ocorrido. Caso retorne a mensagem 'Conta já cadastrada para este CNPJ' chame o serviço de atualização passando o mesmo CNPJ.
        /// </summary>
        public string? msg { get; set; }

        /// <summary>
        /// Credencial de acesso à API.
        /// </summary>
        public string? credencial { get; set; }

        /// <summary>
        /// Chave da conta
        /// </summary>
        public string? chave { get; set; }

        /// <summary>
        /// Chave webhook para autenticação das notificações de baixa
        /// </summary>
        public string? chave_webhook { get; set; }

        /// <summary>
        /// Este campo é retornado caso o banco repassador seja o Paraná Banco e pode ser utilizado para consulta da carteira no Core Banking (caso a opção de repasse seja manual) e para futura requisição de saque. Caso o banco repassador seja a CEF, NÃO consulte os dados da conta de repasse e tão pouco solicite saques, pois a API desses serviços são exclusivas ao Paraná Banco.
        /// </summary>
        public string? conta_virtual { get; set; }

        /// <summary>
        /// Este campo é retornado caso o banco repassador seja o Paraná Banco e pode ser utilizado para consulta da carteira no Core Banking (caso a opção de repasse seja manual) e para futura requisição de saque. Caso o banco repassador seja a CEF, NÃO consulte os dados da conta de repasse e tão pouco solicite saques, pois a API desses serviços são exclusivas ao Paraná Banco.
        /// </summary>
        public string? agencia_virtual { get; set; }

    }
}
