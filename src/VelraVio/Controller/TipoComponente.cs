namespace VelraVio.Controller
{
    /// <summary>
    /// Enumerador com os tipos de componentes que possuimos
    /// </summary>
    public enum TipoComponente
    {
        /// <summary>Indefinido</summary>
        Indefinido=0,

        /// <summary>Vb.Net</summary>
        VbNet,

        /// <summary>C#</summary>
        CSharp,

        /// <summary>ServicoCs</summary>
        ServicoCs,

        /// <summary>ServicoVb</summary>
        ServicoVb,

        /// <summary>Modulo</summary>
        Modulo,

        /// <summary>OCX</summary>
        OCX,

        /// <summary>DLL</summary>
        DLL,

        /// <summary>BAT</summary>
        BAT,

        /// <summary>Names that other versions of the files give to Indefinido.</summary>
        Projeto = Indefinido,
        Nenhum = Indefinido,
        DESCONHECIDO = Indefinido,
        Naoclassificado = Indefinido
    }
}
