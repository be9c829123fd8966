namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander.ObjetoDeValor
{
    /// <summary>
    /// Interface de Chaves para Boleto Santander Digital.
    /// </summary>
    public interface IChave
    {
        #region Prorpiedades

        /// <summary>
        /// Tipo da Chave.
        /// <para>CNPJ: A chave DICT será o CNPJ da empresa que assina a API.</para>
        /// <para>CPF: A chave DICT será o CPF da empresa que assina a API.</para>
        /// <para>EVP: A chave DICT será do tipo aleatório.</para>
        /// <para>DICT: Um campo específico para informar o conteúdo da chave DICT do beneficiário.</para>
        /// <para>UUID: Quando o value for UUID a chave PIX será uma chave aleatória que será gerada pelo Santander.</para>
        /// </summary>
        string type { get; set; }

        /// <summary>
        /// Chave Dict no formato alfanumérico, ou seja, a chave pode conter números, letras, hífen e/ou underline, mas sem espaços, com tamanho entre 1 e 77 caracteres.
        /// </summary>
        string dictKey { get; set; }

        #endregion
    }
}
