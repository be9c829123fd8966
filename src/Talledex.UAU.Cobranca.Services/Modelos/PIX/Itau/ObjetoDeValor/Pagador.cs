namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Itau.ObjetoDeValor
{
    public class Pagador
    {
        public string cpf { get; set; }
        public string nome { get; set; }
        public string cnpj { get; set; }
        /// <summary>
        /// Passes when cpf has exactly 11 characters or cnpj has exactly 14, and nome is at most
        /// 200; a null nome throws.
        /// </summary>
        public bool IsValido()
        {
            if (this.cpf?.Length != 11 && this.cnpj?.Length != 14)
                return false;

            if (this.nome.Length > 200)
                return false;

            return true;
        }
    }
}
