namespace Talledex.UAU.GerenciadorArquivos.ZipFiles
{
    /// <summary>
    /// How hard to compress: OTIMO asks for the best ratio, the others for speed.
    /// </summary>
    public enum ModoCompactacao
    {
        Basic = 0,
        OTIMO = 1,
        SelectMelhorCompressao = 2,
        ZipComDiretorio = 3
    }
}
