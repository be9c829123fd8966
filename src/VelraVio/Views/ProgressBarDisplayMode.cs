namespace VelraVio.Views
{
    /// <summary>
    /// Enumerador para exibição de mensagens na ProgressBar.
    /// </summary>
    public enum ProgressBarDisplayMode
    {
        /// <summary>
        /// Sem exibição de mensagem.
        /// </summary>
        NoText,
        /// <summary>
        /// Exibindo o percentual completo.
        /// </summary>
        Percentage,
        /// <summary>
        /// Exibindo o progresso atual em relação ao total.
        /// </summary>
        CurrProgress,
        /// <summary>
        /// Exibindo texto customizado.
        /// </summary>
        CustomText,
        /// <summary>
        /// Exibição do texto customizado e percentual.
        /// </summary>
        TextAndPercentage,
        /// <summary>
        /// Exibição do texto customizado e o percentual atual.
        /// </summary>
        TextAndCurrProgress,
    }
}
