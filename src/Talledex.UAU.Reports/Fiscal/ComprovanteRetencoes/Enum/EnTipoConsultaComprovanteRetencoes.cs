namespace Talledex.UAU.Reports.Fiscal.ComprovanteRetencoes.Enum
{
    /// <summary>The queries of the withholding statement.</summary>
    public enum EnTipoConsultaComprovanteRetencoes
    {
        DadosEmpresa,
        DadosPessoaJuridica,
        PagamentosRetencoesCsll,
        RendimentosIrrfPj
    }
}
