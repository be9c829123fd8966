namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Itau
{
    /// <summary>
    /// Payer of the slip; the e-mail group is only written with its Specified flag.
    /// </summary>
    public class Pagador
    {
        public string cpf_cnpj_pagador { get; set; }
        public string nome_pagador { get; set; }
        public string logradouro_pagador { get; set; }
        public string bairro_pagador { get; set; }
        public string cidade_pagador { get; set; }
        public string uf_pagador { get; set; }
        public string cep_pagador { get; set; }
        public Grupo_Email_Pagador[] grupo_email_pagador { get; set; }
        [Newtonsoft.Json.JsonIgnore]
        public bool grupo_email_pagadorSpecified { get; set; }
    }

    /// <summary>
    /// Guarantor of the slip, written only when BoletoItau.sacador_avalistaSpecified is set.
    /// </summary>
    public class Sacador_Avalista
    {
        public string cpf_cnpj_sacador_avalista { get; set; }
        public string nome_sacador_avalista { get; set; }
        public string logradouro_sacador_avalista { get; set; }
        public string bairro_sacador_avalista { get; set; }
        public string cidade_sacador_avalista { get; set; }
        public string uf_sacador_avalista { get; set; }
        public string cep_sacador_avalista { get; set; }
    }
}
