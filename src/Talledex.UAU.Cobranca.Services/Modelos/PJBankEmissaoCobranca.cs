namespace Talledex.UAU.Cobranca.Services.Modelos
{
    /// <summary>
    /// Body of a slip registration sent to PJBank (serialized as JSON; null fields are left out).
    /// </summary>
    public class PJBankEmissaoCobranca
    {
        public string nome_cliente { get; set; }
        public string email_cliente { get; set; }
        public string telefone_cliente { get; set; }
        public string cpf_cliente { get; set; }
        public string endereco_cliente { get; set; }
        public string numero_cliente { get; set; }
        public string bairro_cliente { get; set; }
        public string cidade_cliente { get; set; }
        public string estado_cliente { get; set; }
        public string cep_cliente { get; set; }
        public string logo_url { get; set; }
        public string webhook { get; set; }
        public string especie_documento { get; set; }
        public string vencimento { get; set; }
        public string pedido_numero { get; set; }
        public double valor { get; set; }
        public double multa { get; set; }
        public byte multa_fixo { get; set; }
        public double juros { get; set; }
        public byte juros_fixo { get; set; }
        public string texto { get; set; }
        public string instrucoes { get; set; }
        public string instrucao_adicional { get; set; }
        public int nunca_atualizar_boleto { get; set; }
        public string info_completa { get; set; }
        public string pix { get; set; }
        public short? dias_indisponibilizar { get; set; }
    }
}
