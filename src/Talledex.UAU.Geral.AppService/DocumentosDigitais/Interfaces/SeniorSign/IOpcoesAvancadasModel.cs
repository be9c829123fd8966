namespace Talledex.UAU.Geral.AppService.DocumentosDigitais.Interfaces.SeniorSign
{
    /// <summary>
    /// Advanced options of one process type for envelopes sent to signature.
    /// </summary>
    public interface IOpcoesAvancadasModel
    {
        int Processo { get; set; }
        string DescricaoProcesso { get; set; }
        bool Habilitado { get; set; }
        bool CancelarEnvelopeEnvio { get; set; }
        bool VizualizacaoObrigatoria { get; set; }
        byte Geolocalizacao { get; set; }
        string Instrucoes { get; set; }
        string CaminhoPastaPadrao { get; set; }
        int DiasParaNotificar { get; set; }
        int DiasParaExpirar { get; set; }
        bool FluxoObrigatorio { get; set; }
    }
}
