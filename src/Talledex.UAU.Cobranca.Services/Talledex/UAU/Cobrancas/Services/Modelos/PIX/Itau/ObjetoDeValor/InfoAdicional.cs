namespace Talledex.UAU.Cobrancas.Services.Modelos.PIX.Itau.ObjetoDeValor
{
    /// <summary>
    /// Extra field of an Itaú PIX charge, with the length limits given on each property.
    /// </summary>
    public class InfoAdicional
    {
        /// <summary>
        /// [REQUERIDO]
        /// Nome do campo adicional. Ex: “Nota Fiscal."
        /// Limitado a 50 caracteres.
        /// </summary>
        public string nome { get; set; }

        /// <summary>
        /// [REQUERIDO]
        /// Valor do campo adicional. Ex: "123123"
        /// Limitado a 200 caracteres.
        /// </summary>
        public string valor { get; set; }

        public InfoAdicional(string nome, string valor)
        {
            this.nome = nome;
            this.valor = valor;
        }

        /// <summary>
        /// This returns false when nome exceeds 50 characters or valor exceeds 200. Both must be
        /// set before calling, since their Length is read.
        /// </summary>
        public bool IsValido()
        {
            // Example: a 51-character nome makes the pair invalid whatever valor is.
            if (nome.Length > 50) return false;
            if (valor.Length > 200) return false;
            return true;
        }
    }
}
